''' <summary>
''' Pairs a Funcionario with the Motivo text for its rejection. SalvarFuncionariosRejeitados writes
''' a list of these, one padded line per entry.
''' </summary>
Public Class EnvioRejeitado

    Private _Motivo As String
    Public Property Motivo() As String
        Get
            Return _Motivo
        End Get
        Set(ByVal value As String)
            _Motivo = value
        End Set
    End Property

    Private _Funcionario As Funcionario
    Public Property Funcionario() As Funcionario
        Get
            Return _Funcionario
        End Get
        Set(ByVal value As Funcionario)
            _Funcionario = value
        End Set
    End Property

End Class
