''' <summary>
''' Holds either an error flag with its message or the content of an operation. ComErro sets only
''' the error side, leaving Conteudo Nothing. ComConteudo sets only Conteudo, leaving Erro False.
''' </summary>
Public Class ResultadoOperacao

    Public Property Erro As Boolean
    Public Property MensagemErro As String
    Public Property Conteudo As String

    Public Shared Function ComErro(ByVal mensagemErro As String) As ResultadoOperacao
        Return New ResultadoOperacao() With {
            .Erro = True,
            .MensagemErro = mensagemErro
        }
    End Function

    Public Shared Function ComConteudo(ByVal conteudo As String) As ResultadoOperacao
        Return New ResultadoOperacao() With {
           .Conteudo = conteudo
       }
    End Function

End Class
