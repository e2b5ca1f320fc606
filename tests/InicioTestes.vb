Imports System.IO
Imports Xunit

''' <summary>
''' O início dos dois programas com argumentos errados e do REC com configuração inválida,
''' como o sistema de ponto os chama.
''' </summary>
Public Class InicioTestes

    Private Shared ReadOnly Pasta As String = AppDomain.CurrentDomain.BaseDirectory
    Private Shared ReadOnly ArquivoErro As String = Path.Combine(Pasta, "erro.txt")

    Private Shared Function Iniciar(argumentos As String) As Process
        Return Process.Start(New ProcessStartInfo("mono", argumentos) With {.WorkingDirectory = Pasta, .UseShellExecute = False})
    End Function

    ''' <summary>
    ''' Responde OK à caixa de mensagem do título dado, de novo enquanto ela estiver aberta (a tecla
    ''' pode chegar antes de a caixa a aceitar); verdadeiro se o programa termina em 30 segundos.
    ''' </summary>
    Private Shared Function RespondeETermina(programa As Process, titulo As String) As Boolean
        Dim limite = Now.AddSeconds(30)
        While Not programa.WaitForExit(500) AndAlso Now < limite
            Using tecla = Process.Start("xdotool", String.Format("search --name ^{0}$ windowfocus --sync key Return", titulo))
                If Not tecla.WaitForExit(5000) Then tecla.Kill()
            End Using
        End While
        Dim terminou = programa.HasExited
        If Not terminou Then programa.Kill()
        Return terminou
    End Function

    <Fact>
    Public Sub FenriTraSemArgumentosAvisaEComAcaoDesconhecidaTermina()
        Using programa = Iniciar("FenriTra.exe 1 XYZ")
            Assert.True(programa.WaitForExit(30000))
            Assert.Equal(0, programa.ExitCode)
        End Using
        Using programa = Iniciar("FenriTra.exe")
            Assert.False(programa.WaitForExit(5000))
            programa.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub FenriTraRecebendoComConfiguracaoInvalidaAvisaETermina()
        File.WriteAllLines(Path.Combine(Pasta, "fenritra_config1.ini"), {"127.0.0.1"})
        Using programa = Iniciar("FenriTra.exe 1 REC")
            ' A caixa "Arquivo de configurações inválido." tem o título FenriTra.
            Assert.True(RespondeETermina(programa, "FenriTra"))
        End Using
    End Sub

    <Fact>
    Public Sub CyvinixSemArgumentosGravaOErroETermina()
        File.Delete(ArquivoErro)
        Using programa = Iniciar("CYVINIX.exe")
            Ambiente.Esperar(Function() File.Exists(ArquivoErro) AndAlso File.ReadAllText(ArquivoErro).Contains("index"))
            ' Sem tela de configurações depois da caixa de erro, o programa termina.
            Assert.True(RespondeETermina(programa, "Erro"))
        End Using
        Assert.Contains("index", File.ReadAllText(ArquivoErro))
    End Sub

End Class
