Imports System.ComponentModel

''' <summary>
''' Operações que ExecutarOperacao realiza; a descrição é a mensagem de êxito.
''' </summary>
Public Enum TipoOperacao
    <Description("Data e hora enviadas com êxito")> ENVIAR_DATA_HORA
    <Description("Empresa enviada com êxito")> ENVIAR_EMPREGADOR
    <Description("Funcionários enviados com êxito")> ENVIAR_FUNCIONARIOS
    <Description("Marcações recebidas com êxito")> RECEBER_MARCACOES
    <Description("Informações do equipamento recebidas com êxito")> RECEBER_STATUS_EQUIPAMENTO
End Enum

''' <summary>
''' Códigos que o equipamento devolve em "ERROR:&lt;código&gt;"; a descrição é a mensagem de erro.
''' </summary>
Public Enum CodigoErro
    <Description("Comando obsoleto no equipamento")> COMMAND_DEPRECATED = 1
    <Description("Comando inválido para o equipamento")> REMOTE_PROTOCOL_INVALID_URI = 2
End Enum
