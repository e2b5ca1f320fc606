''' <summary>
''' Holds five string settings for one piece of equipment and saves them to a per-equipment .ini
''' file, one value per line, in the fixed order IP, NSR, CPF, Senha, MasterKey.
''' CarregarConfiguracoes reads that file into a new instance, SalvarConfiguracoes writes the
''' current values in the same order, and ValidarConfiguracao checks the required values. Load and
''' save build the file name the same way, so both must get the same path and equipment code.
''' </summary>
Public Class ConfiguracoesCyvinixInmetro

#Region " Variaveis Privadas "

    Private _IP As String
    Private _NSR As String
    Private _CPF As String
    Private _Senha As String
    Private _MasterKey As String
    Private Const NOME_ARQUIVO As String = "fenritra_config"

#End Region

#Region " Propriedades "

    Public Property IP() As String
        Get
            Return _IP
        End Get
        Set(ByVal Value As String)
            _IP = Value
        End Set
    End Property
    Public Property NSR() As String
        Get
            Return _NSR
        End Get
        Set(ByVal Value As String)
            _NSR = Value
        End Set
    End Property
    Public Property CPF() As String
        Get
            Return _CPF
        End Get
        Set(ByVal Value As String)
            _CPF = Value
        End Set
    End Property
    Public Property Senha() As String
        Get
            Return _Senha
        End Get
        Set(ByVal Value As String)
            _Senha = Value
        End Set
    End Property
    Public Property MasterKey() As String
        Get
            Return _MasterKey
        End Get
        Set(ByVal Value As String)
            _MasterKey = Value
        End Set
    End Property

#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' Returns a new instance rather than filling this one, so callers must use the result. When
    ''' the file is missing, every property of the result stays Nothing, which ValidarConfiguracao
    ''' reports as invalid.
    ''' </summary>
    Public Function CarregarConfiguracoes( _
    ByVal caminho As String, _
    ByVal codigoEquipamento As String) As ConfiguracoesCyvinixInmetro

        Dim config As New ConfiguracoesCyvinixInmetro()

        ' caminho must already end with a separator. For example, caminho "C:\app\" and code "3"
        ' give "C:\app\fenritra_config3.ini", and SalvarConfiguracoes must build the same name.
        Dim nomeCarregado As String = String.Format("{0}{1}{2}.ini", caminho, NOME_ARQUIVO, codigoEquipamento)

        If System.IO.File.Exists(nomeCarregado) Then

            Using reader As New System.IO.StreamReader(nomeCarregado)

                ' ReadLine returns Nothing at end of file, so a file with fewer than five lines
                ' leaves the later properties Nothing.
                config.IP = reader.ReadLine()
                config.NSR = reader.ReadLine()
                config.CPF = reader.ReadLine()
                config.Senha = reader.ReadLine()
                config.MasterKey = reader.ReadLine()
            End Using
        End If

        Return config
    End Function
    Public Sub SalvarConfiguracoes( _
    ByVal caminho As String, _
    ByVal codigoEquipamento As String)

        Try

            ' StreamWriter creates the file or overwrites an existing one.
            Using writer As New System.IO.StreamWriter(caminho & NOME_ARQUIVO & codigoEquipamento & ".ini")
                writer.WriteLine(IP)
                ' NSR is stored after passing through TiraZerosEsquerda, so a value loaded back
                ' can differ from the one set before saving.
                writer.WriteLine(TiraZerosEsquerda(NSR))
                writer.WriteLine(CPF)
                writer.WriteLine(Senha)
                writer.WriteLine(MasterKey)
            End Using
        Catch ex As Exception

            ' Failures are logged and rethrown, so the caller knows the file was not written.
            GravaErro(ex)
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' True only when IP, NSR, MasterKey and CPF are all set; Senha is not checked, and empty
    ''' strings pass.
    ''' </summary>
    Public Function ValidarConfiguracao() As Boolean

        Return Not ( _
            IP Is Nothing OrElse _
            NSR Is Nothing OrElse _
            MasterKey Is Nothing OrElse _
            CPF Is Nothing)
    End Function

#End Region

End Class
