''' <summary>
''' Turns a dictionary into the URL-encoded form body for device requests and reads "name: value;"
''' replies back into a dictionary. The body ends with an AUT field built from the CPF digits and a
''' value computed from the escaped values, master key and password. ObterValorResposta re-parses
''' the whole reply on each lookup.
''' </summary>
Public Class ProtocoloCyvinix

    Public Function SerializarDados(ByVal dados As Dictionary(Of String, String), configuracoes As ConfiguracoesCyvinixInmetro) As DadosSerializados
        Dim res = New DadosSerializados

        If dados IsNot Nothing Then
            For Each chavesValores In dados
                ' Each pair adds "key=value&", so {"a":"x y"} gives Parametros "a=x%20y&" and
                ' Cabecalho "x%20y". An empty value escapes to Nothing, which & treats as an empty
                ' string.
                res.Parametros &= InserirCaracterEscape(chavesValores.Key) & "=" & InserirCaracterEscape(chavesValores.Value) & "&"
                res.Cabecalho &= InserirCaracterEscape(chavesValores.Value)
            Next
        End If

        ' The authentication covers the escaped values in the order they were written to
        ' Parametros. With dados Nothing, only the AUT field is sent.
        Dim autenticacao = Criptografia.CriarAutenticacao(configuracoes.MasterKey, res.Cabecalho, configuracoes.Senha)
        res.Parametros &= "AUT=" & Somente_Numeros(configuracoes.CPF) & ";" & autenticacao

        Return res

    End Function

    Public Function InserirCaracterEscape(ByVal url As String) As String
        If url Is Nothing OrElse String.IsNullOrEmpty(url) Then
            Return Nothing
        End If

        Dim resultado As String = ""

        For Each c As Char In url
            ' Only ASCII letters and digits pass; others become %XX of their Windows-1252 code
            ' (space gives %20, an en dash %96).
            If c >= "0"c AndAlso c <= "9"c OrElse c >= "A"c AndAlso c <= "Z"c OrElse c >= "a"c AndAlso c <= "z"c Then
                resultado &= c
            Else
                resultado &= "%" & BitConverter.ToString(Criptografia.Encoding.GetBytes(c.ToString()))
            End If
        Next

        Return resultado

    End Function

    Public Function Parse(ByVal response As String) As Dictionary(Of String, String)
        Dim res = New Dictionary(Of String, String)
        Dim linhas = response.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        For Each linha In linhas
            If linha.Contains(":") Then
                ' Only the first colon splits, so "NSR:12:3" gives name "NSR" and value "12:3".
                Dim name = linha.Substring(0, linha.IndexOf(":"c)).Trim
                Dim value = linha.Substring(linha.IndexOf(":"c) + 1).Trim
                ' Remove before Add lets a later duplicate name replace the earlier one instead of
                ' throwing.
                res.Remove(name)
                res.Add(name, value)
            End If
        Next
        Return res
    End Function

    Public Function ObterValorResposta(ByVal resposta As String, ByVal name As String, Optional ByVal valorPadrao As String = Nothing) As String
        Dim valores = Parse(resposta)
        If valores.ContainsKey(name) Then
            Return valores(name)
        Else
            Return valorPadrao
        End If
    End Function

End Class
