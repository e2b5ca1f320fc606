Imports System.IO
Imports FenriTra
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' O arquivo de configurações e as regras com que a tela de configurações o aceita.
''' </summary>
Public Class ConfiguracaoTestes

    <Fact>
    Public Sub ArquivoDeConfiguracoesVoltaComOsMesmosValores()
        Dim pasta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(pasta)
        Dim config As New ConfiguracoesCyvinixInmetro With {
            .IP = "127.0.0.1", .NSR = "00042", .CPF = "529.982.247-25", .Senha = "segredo", .MasterKey = "AB"}
        ' Code "3" selects the file name, so this writes fenritra_config3.ini in a fresh temporary
        ' folder.
        config.SalvarConfiguracoes(pasta, "3")

        Dim lida = New ConfiguracoesCyvinixInmetro().CarregarConfiguracoes(pasta, "3")
        ' The expected values show that NSR "00042" comes back as "42", while the other four
        ' fields come back unchanged.
        Assert.Equal({"127.0.0.1", "42", "529.982.247-25", "segredo", "AB"}, {lida.IP, lida.NSR, lida.CPF, lida.Senha, lida.MasterKey})
        Assert.True(lida.ValidarConfiguracao())

        ' A file with only three of the five lines fails validation. So does code "5", for which
        ' no file exists.
        File.WriteAllLines(pasta & "fenritra_config4.ini", {"127.0.0.1", "1", "529.982.247-25"})
        Assert.False(New ConfiguracoesCyvinixInmetro().CarregarConfiguracoes(pasta, "4").ValidarConfiguracao())
        Assert.False(New ConfiguracoesCyvinixInmetro().CarregarConfiguracoes(pasta, "5").ValidarConfiguracao())
    End Sub

    <Fact>
    Public Sub CpfConfereOsDigitosVerificadores()
        ' Worked check: 5·10+2·9+9·8+9·7+8·6+2·5+2·4+4·3+7·2 = 295, and 2950 mod 11 mod 10 = 2.
        ' The second sum is 347, and 3470 mod 11 mod 10 = 5, which gives "25".
        Assert.True(ValidarCPF("529.982.247-25"))
        Assert.True(ValidarCPF("52998224725"))
        ' This CPF passes the first digit (sum 54, 540 mod 11 = 1). It fails the second, which
        ' computes 1 but reads 2.
        Assert.False(ValidarCPF("111.111.111-12"))
        Assert.False(ValidarCPF("529.982.247-26"))
        ' The check digits are correct here, but all eleven digits are equal, so the Distinct rule
        ' rejects it first.
        Assert.False(ValidarCPF("111.111.111-11"))
        ' Ten digits fail the length check before any sum is done.
        Assert.False(ValidarCPF("5299822472"))
    End Sub

End Class
