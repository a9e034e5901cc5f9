Namespace Global.modEntities
    ''' <summary>
    ''' Configuration values that several files read, each a parametro (written with its default
    ''' when missing), read afresh on every use.
    ''' </summary>
    Public Class cfg_Configuracion

        ''' <summary>Whether the CABAL debit file uses its new layout.</summary>
        Public Shared ReadOnly Property Param_UTILIZA_NUEVO_DISEÑO_CABAL As Boolean
            Get
                Return parametro.GetValor("UTILIZA_NUEVO_DISEÑO_CABAL", "NO", "SI cuando el archivo de débito de CABAL se genera con el diseño nuevo", ClsEnumerados.Acceso.Administrador) = "SI"
            End Get
        End Property

        ''' <summary>Whether a credit note asks the reason of each returned stock line.</summary>
        Public Shared ReadOnly Property Param_INDICAR_MOTIVO_DEVOLUCION_NOTA_DE_CREDITO As Boolean
            Get
                Return parametro.GetValor("INDICAR_MOTIVO_DEVOLUCION_NOTA_DE_CREDITO", "NO", "SI cuando la nota de crédito pide el motivo de devolución de cada producto", ClsEnumerados.Acceso.Administrador) = "SI"
            End Get
        End Property

        ''' <summary>The merchant number of the company in the card debit agreement.</summary>
        Public Shared ReadOnly Property Param_NRO_COMERCIO_CONVENIO As String
            Get
                Return parametro.GetValor("NRO_COMERCIO_CONVENIO", "", "Número de comercio de la empresa en el convenio de débito con tarjeta", ClsEnumerados.Acceso.Administrador)
            End Get
        End Property

        ''' <summary>The account credited with what the finance company settles.</summary>
        Public Shared ReadOnly Property Param_CTA_CREDITO_COMPANIA_FINANCIERA As String
            Get
                Return parametro.GetValor("CTA_CREDITO_COMPANIA_FINANCIERA", "", "Cuenta crédito donde se depositan las rendiciones de la compañía financiera", ClsEnumerados.Acceso.Administrador)
            End Get
        End Property
    End Class
End Namespace
