#Region " Opções "
Option Strict On
Option Explicit On
#End Region

#Region "Imports"
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Imports Secullum.ControlsNet
#End Region

Namespace My
    Module modPRINCIPAL
    #Region "tipo_operacao"
        ''' <summary>
        ''' Nenhuma means no mode was recognised, and Startup rejects it.
        ''' </summary>
        Public Enum TipoOper
            Nenhuma
            Config
            Envio
            Coleta
            StatusBobina
        End Enum
    #End Region

        ''' <summary>
        ''' Ends with a backslash so file names can be appended directly. Until Startup sets it, the
        ''' paths below are relative to the working directory.
        ''' </summary>
        Public CaminhoSistema As String
        Public ConStr As String = "server=dbserver.example\SQLINSTANCE;Data Source=dbserver.example;Integrated Security=SSPI;Initial Catalog=ControleEquipamento"

        ''' <summary>
        ''' Appends only the time and the message to erro.txt, creating the file if needed. Write
        ''' failures are not caught here.
        ''' </summary>
        Public Sub GravaErro(ByVal MyErr As Exception)
            Dim sUserFile As String = CaminhoSistema & "erro.txt"
            Dim fsUserFile As StreamWriter = Nothing
            fsUserFile = New StreamWriter(sUserFile, True, Encoding.Default) 'escrever a mensagem a ser gravada
            fsUserFile.Write(DateTime.Now & vbCrLf & MyErr.Message) 'escrever a mensagem a ser gravada            
            fsUserFile.Write(vbCrLf) 'escrever a mensagem a ser gravada            
            fsUserFile.Close() 'fecha o arquivo        
        End Sub

        ''' <summary>
        ''' NomeArquivo is taken relative to CaminhoSistema.
        ''' </summary>
        Public Sub GravaMensagem(ByVal msg As String, ByVal NomeArquivo As String)	'Este procedimento serve para gravar as mensagens trocadas entre os equipamentos
            Dim sUserFile As String = CaminhoSistema & NomeArquivo
            Dim fsUserFile As StreamWriter = Nothing
            fsUserFile = New StreamWriter(sUserFile, True, Encoding.Default) 'escrever a mensagem a ser gravada
            fsUserFile.Write(DateTime.Now & ":" & vbCrLf & msg) 'escrever a mensagem a ser gravada            
            fsUserFile.Write(vbCrLf) 'escrever a mensagem a ser gravada            
            fsUserFile.Close() 'fecha o arquivo        
        End Sub

        ''' <summary>
        ''' Any other style shows nothing.
        ''' </summary>
        Public Sub Mensagem(ByVal Texto As String, ByVal Estilo As MsgBoxStyle)
            Select Case Estilo
                Case MsgBoxStyle.Critical
                    Alerta.Show(Texto, "Erro", eAlertaTipo.Erro)
                Case MsgBoxStyle.Exclamation
                    Alerta.Show(Texto, "Atenção", eAlertaTipo.Atencao)
                Case MsgBoxStyle.Information
                    Alerta.Show(Texto, "Informação", eAlertaTipo.Informacao)
                Case MsgBoxStyle.Question 'Pergunta
                    Alerta.Show(Texto, "Pergunta", eAlertaTipo.Pergunta_Confirmacao)
            End Select
        End Sub

        ''' <summary>
        ''' Filled only by the "bob" argument form.
        ''' </summary>
        Public equipsBobina As New List(Of Integer)
        ''' <summary>
        ''' Stays 0 in the "bob" form, which does not read a second argument.
        ''' </summary>
        Public cod_equipamento As Integer

    #Region "parametros_agendamento"
        Public AgendDataHora As Boolean
        Public AgendLista As Boolean
        Public AgendHorarios As Boolean
        Public AgendSirene As Boolean
        Public AgendColeta As Boolean
        Public RodandoServico As Boolean
    #End Region

    End Module
End Namespace
