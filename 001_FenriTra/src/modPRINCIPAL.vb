Imports System.IO
Imports System.Text

Public Module modPRINCIPAL

    ''' <summary>
    ''' Pasta do executável, terminada em separador: os arquivos de configuração e de troca ficam nela.
    ''' </summary>
    Public CaminhoAplicacao As String
    Public CodigoEquipamento As Integer
    ''' <summary>
    ''' Windows-1252, a codificação dos arquivos de troca (fun_sai.txt, emp_sai.txt).
    ''' </summary>
    Public encodingWindows1252 As Encoding = Encoding.GetEncoding(1252)

    Public AgendDataHora As Boolean
    Public AgendLista As Boolean
    Public AgendEmpregador As Boolean
    Public AgendColeta As Boolean
    ''' <summary>
    ''' Execução agendada, sem ninguém diante da tela.
    ''' </summary>
    Public RodandoServico As Boolean

    ''' <summary>
    ''' Tira os espaços e os zeros à esquerda: "000123" dá "123".
    ''' </summary>
    Public Function TiraZerosEsquerda(ByVal valor As String) As String
        Return If(valor, "").Trim().TrimStart("0"c)
    End Function

    Public Function Tira_Acentos(ByVal texto As String) As String
        Dim semAcentos As New StringBuilder
        For Each c As Char In texto.Normalize(NormalizationForm.FormD)
            If Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark Then
                semAcentos.Append(c)
            End If
        Next
        Return semAcentos.ToString().Normalize(NormalizationForm.FormC)
    End Function

    Public Function Somente_Numeros(ByVal texto As String) As String
        Return New String(texto.Where(Function(c) Char.IsDigit(c)).ToArray())
    End Function

    ''' <summary>
    ''' Numa execução agendada ninguém fecharia a caixa de mensagem: o texto vai para o log.
    ''' </summary>
    Public Sub Mensagem(ByVal texto As String, ByVal icone As MessageBoxIcon, ByVal botoes As MessageBoxButtons)
        If RodandoServico Then
            GravaLog(texto)
        Else
            MessageBox.Show(texto, "FenriTra", botoes, icone)
        End If
    End Sub

    ''' <summary>
    ''' Acrescenta a hora e a mensagem ao erro.txt da pasta da aplicação.
    ''' </summary>
    Public Sub GravaErro(ByVal ex As Exception)
        GravaLog(ex.Message)
    End Sub

    Private Sub GravaLog(ByVal texto As String)
        Using arquivo As New StreamWriter(CaminhoAplicacao & "erro.txt", True, Encoding.Default)
            arquivo.Write(DateTime.Now & vbCrLf & texto & vbCrLf)
        End Using
    End Sub

    ''' <summary>
    ''' Confere os dois dígitos verificadores do CPF, com ou sem pontuação.
    ''' </summary>
    Public Function ValidarCPF(ByVal cpf As String) As Boolean
        Dim digitos As String = Somente_Numeros(cpf)
        If digitos.Length <> 11 OrElse digitos.Distinct().Count() = 1 Then Return False

        For verificador As Integer = 9 To 10
            Dim soma As Integer = 0
            For i As Integer = 0 To verificador - 1
                soma += CInt(digitos(i).ToString()) * (verificador + 1 - i)
            Next
            Dim resto As Integer = (soma * 10) Mod 11 Mod 10
            If resto <> CInt(digitos(verificador).ToString()) Then Return False
        Next
        Return True
    End Function

    Public Sub CentralizaObjeto(ByVal objeto As Control, ByVal container As Control)
        objeto.Left = (container.ClientSize.Width - objeto.Width) \ 2
        objeto.Top = (container.ClientSize.Height - objeto.Height) \ 2
    End Sub

End Module
