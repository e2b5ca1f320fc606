''' <summary>
''' A tela de configurações do CYVINIX é a do FenriTra, sobre o mesmo fenritra_config&lt;código&gt;.ini.
''' </summary>
Public Class frmCONFIG
    Inherits FenriTra.frmCONFIGURACOES
End Class
