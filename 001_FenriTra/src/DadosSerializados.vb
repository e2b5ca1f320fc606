''' <summary>
''' Holds a Cabecalho string and a Parametros string as plain properties, with no validation or
''' change on assignment.
''' </summary>
Public Class DadosSerializados
    Private _Cabecalho As String
    Public Property Cabecalho() As String
        Get
            Return _Cabecalho
        End Get
        Set(ByVal value As String)
            _Cabecalho = value
        End Set
    End Property
    Private _Parametros As String
    Public Property Parametros() As String
        Get
            Return _Parametros
        End Get
        Set(ByVal value As String)
            _Parametros = value
        End Set
    End Property
End Class
