' Stand-in for the Secullum control and utility library (Secullum.ControlsNet and Secullum.Utl),
' which can't be had: only the members that FenriTra and CYVINIX call, over plain Windows Forms.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace ControlsNet

    ''' <summary>Botão padrão das telas.</summary>
    Public Class secBOTAO
        Inherits Button
    End Class

    ''' <summary>Painel padrão das telas.</summary>
    Public Class secPANEL
        Inherits Panel
    End Class

    ''' <summary>Caixa de texto padrão das telas.</summary>
    Public Class secTEXT
        Inherits TextBox
    End Class

    Public Enum eAlertaTipo
        Erro
        Atencao
        Informacao
        Pergunta_Confirmacao
    End Enum

    ''' <summary>Caixa de mensagem com o título e o ícone do tipo de alerta.</summary>
    Public Class Alerta
        Public Shared Sub Show(ByVal texto As String, ByVal titulo As String, ByVal tipo As eAlertaTipo)
            Dim icones As MessageBoxIcon() = {MessageBoxIcon.Error, MessageBoxIcon.Warning, MessageBoxIcon.Information, MessageBoxIcon.Question}
            MessageBox.Show(texto, titulo, MessageBoxButtons.OK, icones(tipo))
        End Sub
    End Class

End Namespace

Namespace Utl

    Public Module Enumeradores
        ''' <summary>
        ''' A descrição (DescriptionAttribute) do valor; sem ela, o nome do membro, e para um valor
        ''' que a enumeração não tem, o número.
        ''' </summary>
        Public Function RetornaDescricaoValorEnum(ByVal valor As [Enum]) As String
            Dim campo = valor.GetType().GetField(valor.ToString())
            If campo IsNot Nothing Then
                Dim descricao = CType(Attribute.GetCustomAttribute(campo, GetType(DescriptionAttribute)), DescriptionAttribute)
                If descricao IsNot Nothing Then Return descricao.Description
            End If
            Return valor.ToString()
        End Function
    End Module

End Namespace
