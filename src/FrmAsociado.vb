Imports System.Data.SqlClient
Imports modEntidad
Imports modFunciones
Imports modTarjeta
Imports Newtonsoft.Json
Imports modPermisos
Imports modSiut
Imports modEstilos
Imports modRecursos
Imports modComunicacion
Imports modCuentas
Imports modEntidad.modPadron
Imports modWebServices
Imports modEntidad.modEntidad

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmAsociado
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so methods in other parts of this partial class can bind to its events
    ''' with Handles clauses, and assigning a new control to the field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents btnHabilitarCategoria As Button
    Friend WithEvents Label75 As Label
    Friend WithEvents cbxIva As ComboBox
    Friend WithEvents grbTransporteHabitual As GroupBox
    Friend WithEvents txtTransporteHabitual As TextBox
    Friend WithEvents btnBloqueoVendedor As Button
    Friend WithEvents chkVendedor As CheckBox
    Friend WithEvents Label22 As Label
    Friend WithEvents cbxVendedor As ComboBox
    Friend WithEvents lblCUIL As Label
    Friend WithEvents btnAutorizarBloquearCliente As Button
    Friend WithEvents pnlFechaBloqueo As Panel
    Friend WithEvents lblApartirDe As Label
    Friend WithEvents dtpFechaBloqueo As DateTimePicker
    Friend WithEvents chkBloquearCliente As CheckBox

    ''' <summary>
    ''' At class level Dim means Private; without WithEvents, Handles clauses cannot bind this
    ''' form's events, so any handler needs AddHandler.
    ''' </summary>
    Dim frmCaracDim As FrmCaracteristicasDinam
    ''' <summary>
    ''' As a reference-type field it stays Nothing until some method assigns an instance, so every
    ''' use must create it or check it first.
    ''' </summary>
    Dim frmImgAdm As modImagenes.FrmImagenesEntidadAdm

End Class
