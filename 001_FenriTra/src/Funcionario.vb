''' <summary>
''' Holds one employee's fields and normalizes them as they are assigned. Pis is left-padded with
''' zeros to at least 12 characters. Nome is cut to 52 characters and passed through Tira_Acentos.
''' NumeroIdentificador and NumeroContactLess have leading zeros stripped. The Pis and Nome setters
''' read value.Length, so assigning Nothing throws. IncluirRep builds a dictionary with PIS, name
''' and an empty ID, and puts the identifier under both CNTLS and KBD. ExcluirRep sends only PIS.
''' Both therefore carry the already-normalized values.
''' </summary>
Public Class Funcionario

    Private _Acao As String
    Public Property Acao() As String
        Get
            Return _Acao
        End Get
        Set(ByVal value As String)
            _Acao = value
        End Set
    End Property

    Private _numeroPis As String
    Public Property Pis() As String
        Get
            Return _numeroPis
        End Get
        Set(ByVal value As String)
            If value.Length < 12 Then
                value = value.PadLeft(12, "0"c)
            End If
            _numeroPis = value
        End Set
    End Property

    Private _nome As String
    Public Property Nome() As String
        Get
            Return _nome
        End Get
        Set(ByVal value As String)
            If value.Length > 52 Then
                value = value.Substring(0, 52)
            End If
            _nome = modPRINCIPAL.Tira_Acentos(value)
        End Set
    End Property

    Private _numeroIdentificador As String
    Public Property NumeroIdentificador() As String
        Get
            Return _numeroIdentificador
        End Get
        Set(ByVal value As String)
            _numeroIdentificador = modPRINCIPAL.TiraZerosEsquerda(value)
        End Set
    End Property

    Private _numeroContactLess As String
    Public Property NumeroContactLess() As String
        Get
            Return _numeroContactLess
        End Get
        Set(ByVal value As String)
            _numeroContactLess = modPRINCIPAL.TiraZerosEsquerda(value)
        End Set
    End Property

#Region "ControlID"

    Public Function IncluirRep() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"PIS", Me.Pis},
            {"ID", ""},
            {"NOME", Me.Nome},
            {"CNTLS", Me.NumeroIdentificador},
            {"KBD", Me.NumeroIdentificador}
        }
    End Function

    Public Function ExcluirRep() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"PIS", Me.Pis}
        }
    End Function

#End Region

End Class
