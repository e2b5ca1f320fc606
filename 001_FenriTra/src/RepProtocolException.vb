''' <summary>
''' Exception carrying the error code that HttpHelper parses from an "ERROR:" reply.
''' </summary>
Public Class RepProtocolException
    Inherits Exception

    Public Property ErrorCode As CodigoErro

    Public Sub New(ByVal codigoErro As CodigoErro)
        ErrorCode = codigoErro
    End Sub

End Class
