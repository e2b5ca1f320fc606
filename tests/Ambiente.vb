Imports System.IO
Imports System.Windows.Forms
Imports FenriTra
Imports Relogio

''' <summary>
''' Uma pasta de aplicação nova, com fenritra_config1.ini apontando para um relógio substituto
''' no endereço dado, e os arquivos de troca na forma de largura fixa que o sistema grava.
''' </summary>
Public Class Ambiente
    Implements IDisposable

    Public Shared ReadOnly Registros As String() = {
        "0000000013011220260800012345678901",
        "0000000024011220260900011220260901",
        "0000000033301220261200012345678902",
        "0000000043311220261800012345678901",
        "0000000053021220260815012345678902",
        "0000000063021220261700012345678901",
        "0000000073031220260800012345678901"}

    Public ReadOnly Pasta As String
    Public ReadOnly Relogio As ServidorRelogio

    Public Sub New(ByVal ip As String, Optional ByVal nsr As String = "1", Optional ByVal comRelogio As Boolean = True)
        Pasta = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Pasta)
        CaminhoAplicacao = Pasta
        CodigoEquipamento = 1
        RodandoServico = True
        File.WriteAllLines(Pasta & "fenritra_config1.ini", {ip, nsr, "529.982.247-25", "segredo", New String("A"c, 64)})
        If comRelogio Then
            Relogio = New ServidorRelogio(ip, Registros, 2)
            Relogio.Iniciar()
        End If
    End Sub

    Public Shared Function LinhaFuncionario(identificador As String, nome As String, pis As String, acao As String) As String
        Return identificador.PadLeft(20) & "    " & nome.PadRight(50) & pis.PadRight(20) & " " & acao
    End Function

    Public Sub GravarFuncionarios(ParamArray linhas As String())
        File.WriteAllLines(Pasta & "fun_sai.txt", linhas, encodingWindows1252)
    End Sub

    Public Sub GravarEmpresa(nome As String)
        File.WriteAllText(Pasta & "emp_sai.txt", "1" & "12.345.678/0001-90".PadRight(18) & Space(52) &
                          "RUA DAS FLORES, 100".PadRight(100) & Space(100) & "123456789012" & Space(3) & nome.PadRight(150), encodingWindows1252)
    End Sub

    ''' <summary>
    ''' O CYVINIX sobre a mesma pasta e o mesmo código, como o Startup dele os passa ao FenriTra.
    ''' </summary>
    Public Sub UsarNoCyvinix()
        CYVINIX.My.modPRINCIPAL.CaminhoSistema = Pasta
        CYVINIX.My.modPRINCIPAL.cod_equipamento = 1
    End Sub

    ''' <summary>
    ''' Roda a ação, com as mensagens processadas, respondendo a cada caixa de mensagem que ela
    ''' abrir; devolve quantas abriu.
    ''' </summary>
    Public Shared Function ResponderCaixas(acao As Action, Optional resposta As DialogResult = DialogResult.No) As Integer
        Dim caixas As New HashSet(Of Form)
        Dim relogio As New Timer With {.Interval = 200}
        AddHandler relogio.Tick, Sub()
                                     For Each caixa In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                         caixas.Add(caixa)
                                         caixa.DialogResult = resposta
                                     Next
                                 End Sub
        relogio.Start()
        acao()
        relogio.Stop()
        Return caixas.Count
    End Function

    ''' <summary>
    ''' Processa as mensagens da tela até a condição valer, por no máximo 30 segundos.
    ''' </summary>
    Public Shared Sub Esperar(condicao As Func(Of Boolean))
        Dim limite = Now.AddSeconds(30)
        While Not condicao() AndAlso Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Relogio?.Parar()
        RodandoServico = False
    End Sub
End Class
