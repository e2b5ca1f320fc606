' Sends form-encoded POST and plain GET requests to a device addressed by IP and returns the
' response body as text. Post makes up to four attempts when a request times out. With a key, Post
' also hex-decodes and AES-decrypts the body. Like Get, it then passes the text to ThrowIfError,
' which turns an "ERROR:" reply into a RepProtocolException. Each request waits 50 ms first and
' goes without a proxy.
Imports System.Net
Imports System.IO
Imports System.Threading

Public Class HttpHelper

    Public Const TIMEOUT_PADRAO As Integer = 10000
    Public Property TimeOut = TIMEOUT_PADRAO

    Private _enderecoBase As String
    Private _ip As String

    Public Sub New(ByVal enderecoIp As String)
        _enderecoBase = String.Format("http://{0}/", enderecoIp)
        ' This setting is process-wide on ServicePointManager, so it also affects other requests
        ' in the application. The POST body is sent without first waiting for a 100-Continue
        ' reply.
        ServicePointManager.Expect100Continue = False 'Faz o blinquei funcionar
    End Sub

    Public Function Post(ByVal uri As String, param As DadosSerializados, Optional ByVal timeout As Integer = TIMEOUT_PADRAO,
                         Optional ByVal hashCriptografia As Byte() = Nothing) As String

        Dim responseBody As String = ""

        For count = 0 To 3 'Faz mais 3 tentativas caso o retorno seja TimeOut

            Try

                Thread.Sleep(50)
                Dim request As HttpWebRequest = WebRequest.Create(_enderecoBase & uri)
                request.ContentType = "application/x-www-form-urlencoded"
                request.Method = "POST"
                request.Timeout = timeout
                request.Proxy = Nothing

                'Enviar
                Using writer = New StreamWriter(request.GetRequestStream())
                    writer.Write(param.Parametros)
                End Using

                'Receber
                Using response As HttpWebResponse = request.GetResponse
                    Using stream As Stream = response.GetResponseStream()
                        ' Limits each read of the response body to 2 seconds, apart from the
                        ' request timeout passed in.
                        stream.ReadTimeout = 2000
                        Using reader As New StreamReader(stream)
                            responseBody = reader.ReadToEnd()
                        End Using
                    End Using
                End Using

                'Descriptografar
                If hashCriptografia IsNot Nothing Then
                    ' Decryption runs before ThrowIfError, so with a key the error check sees the
                    ' decrypted text, and the raw reply must be a hex string.
                    responseBody = Criptografia.DesencriptarAESCBC(Criptografia.HexadecimalParaByteArray(responseBody), hashCriptografia)
                End If

                'Se STATUS disser :"ERROR: <numero>", irá jogar exception, se não, segue a vida
                ThrowIfError(responseBody)

                'Retornar
                Return responseBody

            Catch ex As WebException
                ' A timeout is retried until the fourth attempt, whose timeout is rethrown; other
                ' WebExceptions are rethrown at once. RepProtocolException is not caught here, so
                ' device errors are never retried.
                If ex.Status = WebExceptionStatus.Timeout AndAlso count < 3 Then
                    Continue For
                End If

                Throw

            End Try

        Next

        ' Not reached: the fourth attempt returns or throws.
        Return responseBody

    End Function

    Public Function [Get](ByVal uri As String, Optional ByVal timeout As Integer = TIMEOUT_PADRAO) As String

        Thread.Sleep(50)
        Dim request As HttpWebRequest = WebRequest.Create(_enderecoBase & uri)
        request.Method = "GET"
        request.Timeout = timeout
        request.Proxy = Nothing

        Dim body As String

        Using response As HttpWebResponse = request.GetResponse
            Using reader As New StreamReader(response.GetResponseStream)
                body = reader.ReadToEnd
            End Using
        End Using

        ThrowIfError(body)
        Return body

    End Function

    Private Sub ThrowIfError(ByVal responseBody As String)
        If responseBody.StartsWith("ERROR:") Then
            Dim errorCode As Integer
            ' "ERROR: 12" yields 12 because TryParse accepts the leading space, while "ERROR:" or
            ' "ERROR:abc" yields 9999.
            If Not Integer.TryParse(responseBody.Split(":"c)(1), errorCode) Then
                errorCode = 9999
            End If
            Throw New RepProtocolException(errorCode)
        End If
    End Sub

End Class
