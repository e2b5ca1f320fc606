Imports FenriTra
Imports Xunit

''' <summary>
''' As regras do protocolo em que todas as operações com o relógio se apoiam.
''' </summary>
Public Class ProtocoloTestes

    ''' <summary>
    ''' xUnit builds a new class instance per test, so this field is never shared between tests.
    ''' </summary>
    Private ReadOnly _protocolo As New ProtocoloCyvinix

    <Fact>
    Public Sub ParseSeparaNoPrimeiroDoisPontosEFicaComOUltimoValorRepetido()
        ' Items split on ';' and then at the first ':'. A repeated key keeps its last value, and
        ' items without a colon or with no text are skipped, which leaves two keys.
        Dim valores = _protocolo.Parse("Last NSR: 000000042;Hora:10:30;Last NSR:7;sem valor;")
        Assert.Equal("7", valores("Last NSR"))
        Assert.Equal("10:30", valores("Hora"))
        Assert.Equal(2, valores.Count)
    End Sub

    <Fact>
    Public Sub InserirCaracterEscapeCodificaTudoQueNaoForLetraOuDigito()
        ' Each character other than a letter or digit becomes '%' plus two hex digits: é→%E9,
        ' space→%20, hyphen→%2D. An empty input returns Nothing.
        Assert.Equal("Jos%E9%20da%2DSilva1", _protocolo.InserirCaracterEscape("José da-Silva1"))
        Assert.Null(_protocolo.InserirCaracterEscape(""))
    End Sub

    <Fact>
    Public Sub SerializarDadosTerminaComAutenticacaoDosValores()
        Dim config As New ConfiguracoesCyvinixInmetro With {
            .CPF = "529.982.247-25", .Senha = "segredo", .MasterKey = New String("0"c, 64)}
        Dim dados = _protocolo.SerializarDados(New Dictionary(Of String, String) From {{"HORA", "10"}, {"NOME", "A B"}}, config)

        ' The header joins the escaped values in dictionary order ("10" + "A%20B"). The parameters
        ' join key=value pairs with '&' and append AUT with the CPF digits and the authentication.
        Assert.Equal("10A%20B", dados.Cabecalho)
        Dim esperado = Criptografia.CriarAutenticacao(config.MasterKey, "10A%20B", "segredo")
        Assert.Equal("HORA=10&NOME=A%20B&AUT=52998224725;" & esperado, dados.Parametros)
        Assert.Equal(64, esperado.Length)
    End Sub

    <Fact>
    Public Sub RespostaCriptografadaVoltaSemOsZerosDoPreenchimento()
        Dim chave = Criptografia.CriarHashAES()
        ' Decrypting must strip the zero bytes added as padding and return the original text.
        Dim resposta = Criptografia.HexadecimalParaByteArray(Criptografia.EncriptarAESCBC("ERROR:2", chave))
        Assert.Equal("ERROR:2", Criptografia.DesencriptarAESCBC(resposta, chave))
    End Sub

End Class
