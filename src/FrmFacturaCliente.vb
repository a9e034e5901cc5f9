' Declares the designer-generated part of a Windows Forms form together with private Decimal
' totals, each starting at zero.
Imports modEntities
Imports modFunciones
Imports modComunicacion
Imports modSiut
Imports System.ComponentModel
Imports modEntities.ClsEnumerados

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmFacturaCliente
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

#Region " Propiedades/Campos "

    Private Diferencia As Decimal

    ''' <summary>
    ''' Decimal stores base-ten amounts exactly, so adding these totals avoids binary floating-point
    ''' rounding.
    ''' </summary>
    Private TotalPedido As Decimal
    Private TotalPago As Decimal
    Private TotalIntereses As Decimal
    Private Total As Decimal
    Private TotalPromo As Decimal
    Private TotalPromoEsp As Decimal

#End Region

End Class
