''' <summary>
''' Holds the figures for one commission payment: a payment total, a refinanced total, the amount
''' subject to commission, a commission percentage and amount, a description and an identifier. Each
''' property is a plain get/set over its own private field, with no validation and no calculation
''' linking them, so nothing here derives the commission amount from the percentage.
''' </summary>
Public Class PagoComision

    Private _totalAComisionar As Decimal
    Private _totalFpago As Decimal
    Private _totalRefinanciado As Decimal
    Private _comisionPorcentaje As Decimal
    Private _comisionImporte As Decimal
    Private _descripcion As String
    Private _id As String

    ''' <summary>
    ''' Sets every value through the property setters. ID receives the number 0, which VB converts
    ''' to the string "0", so a new instance's ID is "0", not empty.
    ''' </summary>
    Public Sub New()
        ID = 0
        totalFpago = 0
        totalRefinanciado = 0
        totalAComisionar = 0
        descripcion = ""
        comisionPorcentaje = 0
        comisionImporte = 0
    End Sub

    Public Property totalAComisionar As Decimal
        Get
            Return _totalAComisionar
        End Get
        Set(value As Decimal)
            _totalAComisionar = value
        End Set
    End Property

    Public Property totalFpago As Decimal
        Get
            Return _totalFpago
        End Get
        Set(value As Decimal)
            _totalFpago = value
        End Set
    End Property

    Public Property totalRefinanciado As Decimal
        Get
            Return _totalRefinanciado
        End Get
        Set(value As Decimal)
            _totalRefinanciado = value
        End Set
    End Property

    Public Property comisionPorcentaje As Decimal
        Get
            Return _comisionPorcentaje
        End Get
        Set(value As Decimal)
            _comisionPorcentaje = value
        End Set
    End Property

    Public Property comisionImporte As Decimal
        Get
            Return _comisionImporte
        End Get
        Set(value As Decimal)
            _comisionImporte = value
        End Set
    End Property

    Public Property descripcion As String
        Get
            Return _descripcion
        End Get
        Set(value As String)
            _descripcion = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as text even though the constructor assigns a number, so comparisons are string
    ''' comparisons; for example, a fresh object's ID equals "0".
    ''' </summary>
    Public Property ID As String
        Get
            Return _id
        End Get
        Set(value As String)
            _id = value
        End Set
    End Property

End Class
