Imports System.IO

Public Class FileHelper

    ''' <summary>
    ''' Parses fun_sai.txt as fixed-width lines: identifier in columns 0–19, name in 24–73, PIS in
    ''' 74–93 and action at column 95. Non-empty lines shorter than 96 characters make Substring
    ''' throw. A missing file yields an empty list.
    ''' </summary>
    Public Function LerArquivoFuncionarios() As List(Of Funcionario)
        Dim _funcionariosAD As New List(Of Funcionario)
        If File.Exists(modPRINCIPAL.CaminhoAplicacao & "fun_sai.txt") Then
            Dim _linha As String
            Using _sr As New StreamReader(modPRINCIPAL.CaminhoAplicacao & "fun_sai.txt", modPRINCIPAL.encodingWindows1252)
                While Not _sr.EndOfStream
                    _linha = _sr.ReadLine
                    If Not String.IsNullOrEmpty(_linha) Then
                        Dim _funcionarioAD As New Funcionario
                        ' Leading zeros are stripped here, and the NumeroIdentificador setter
                        ' strips them again.
                        _funcionarioAD.NumeroIdentificador = modPRINCIPAL.TiraZerosEsquerda(_linha.Substring(0, 20))
                        _funcionarioAD.Nome = modPRINCIPAL.Tira_Acentos(_linha.Substring(24, 50).Trim())
                        _funcionarioAD.Acao = _linha.Substring(95, 1)
                        ' The Pis setter left-pads this value to 12 characters with zeros.
                        _funcionarioAD.Pis = _linha.Substring(74, 20).Trim

                        _funcionariosAD.Add(_funcionarioAD)
                    End If
                End While
            End Using
        End If

        Return _funcionariosAD
    End Function


    ''' <summary>
    ''' Retorna um dicionário com as seguintes entradas:
    ''' (CNPJ, somente os números)
    ''' (CEI)
    ''' (NOME, da empresa)
    ''' (TIPO)
    ''' (END, o logradouro)
    ''' </summary>
    Public Function LerArquivoEmpresa() As Dictionary(Of String, String)
        ' Only the first line of emp_sai.txt is read. A missing file returns an empty dictionary,
        ' so callers must check that keys exist.
        Dim _infoEmpresa As New Dictionary(Of String, String)

        If File.Exists(modPRINCIPAL.CaminhoAplicacao & "emp_sai.txt") Then

            Dim _linha As String

            Using _sr As New StreamReader(modPRINCIPAL.CaminhoAplicacao & "emp_sai.txt", encoding:=modPRINCIPAL.encodingWindows1252)
                _linha = _sr.ReadLine
            End Using

            _infoEmpresa.Add("CNPJ", modPRINCIPAL.Somente_Numeros(_linha.Substring(1, 18).Trim()))
            _infoEmpresa.Add("CEI", _linha.Substring(271, 12).Trim())
            ' The first character is read as a digit and incremented, so "1" becomes "2".
            _infoEmpresa.Add("TIPO", (CInt(_linha.Substring(0, 1)) + 1).ToString())
            _infoEmpresa.Add("NOME", _linha.Substring(286, 150).Trim())
            _infoEmpresa.Add("END", _linha.Substring(71, 100).Trim())

        End If

        Return _infoEmpresa

    End Function

    Public Sub SalvarEnvioOK(listaPis As IEnumerable(Of String))
        ' Overwrites envio_ok.txt with one PIS per line. An empty sequence leaves an empty file.
        Using _sw = New StreamWriter(modPRINCIPAL.CaminhoAplicacao & "envio_ok.txt", False, encoding:=modPRINCIPAL.encodingWindows1252)

            For Each _pis In listaPis
                _sw.WriteLine(_pis)
            Next
        End Using
    End Sub

    Public Sub SalvarFuncionariosRejeitados(nomeArquivo As String, rejeitados As List(Of EnvioRejeitado))


        Try

            Using sWriter As New StreamWriter(nomeArquivo, False, modPRINCIPAL.encodingWindows1252)

                ' Fields are padded to 20, 100 and 20 characters so the columns line up. An entry
                ' with no Funcionario throws, which is caught below after earlier lines are
                ' written.
                rejeitados.ForEach(Sub(r) sWriter.WriteLine(String.Format("{0} {1} {2} {3}", _
                                                                          r.Funcionario.NumeroIdentificador.PadRight(20), _
                                                                          r.Funcionario.Nome.PadRight(100), _
                                                                          r.Funcionario.Pis.PadRight(20), _
                                                                          r.Motivo)))
            End Using

        Catch ex As Exception
            ' Failures are reported to the user and logged instead of propagating to the caller.
            modPRINCIPAL.Mensagem("Houve um erro ao gravar o arquivo. Consulte o log erros", MessageBoxIcon.Error, MessageBoxButtons.OK)
            modPRINCIPAL.GravaErro(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Salva uma string composta por marcações de ponto no arquivo registros.txt para ser utilizado no programa de relógios
    ''' </summary>
    ''' <param name="regs">Parâmetro a ser gravado no arquivo.</param>
    ''' <remarks>O parâmetro deve ter NSR, PIS e DATA/HORA da marcação</remarks>
    Public Sub SalvarArquivoBatidas(ByVal regs As String, Optional ByVal configuracoes As ConfiguracoesCyvinixInmetro = Nothing)
        ' Appends using the system default encoding, unlike the other files here. The file is
        ' opened before the empty check, so it is created even when regs is empty.
        Using _writer As New StreamWriter(modPRINCIPAL.CaminhoAplicacao & "registros.txt", True, System.Text.Encoding.Default)
            If regs = String.Empty Then
                Return
            End If
            ' Splitting on both CR and LF with empty entries removed handles CRLF, LF or CR
            ' endings.
            For Each _linha As String In regs.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                ' Only records with "3" at index 9 are written. The output is the 9-character NSR,
                ' then 12 characters from index 10, then 12 from index 22, dropping the type
                ' character.
                If _linha.Substring(9, 1) = "3" Then
                    _writer.Write(_linha.Substring(0, 9))
                    _writer.Write(_linha.Substring(10, 12))
                    _writer.WriteLine(_linha.Substring(22, 12))
                End If
                ' Runs for every line of any type, so NSR ends holding the last line's NSR.
                If configuracoes IsNot Nothing Then
                    configuracoes.NSR = _linha.Substring(0, 9)
                End If
            Next
        End Using
    End Sub
End Class
