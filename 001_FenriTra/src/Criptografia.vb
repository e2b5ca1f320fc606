Imports System.Text
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Shared helpers for hex and byte conversion, random key creation, AES in ECB and CBC modes, and
''' RSA encryption. Every string-to-byte step goes through the Encoding property, so callers on both
''' ends must use the same code page.
''' </summary>
Public Class Criptografia

    Public Shared ReadOnly Property Encoding As Encoding
        Get
            ' A new code page 1252 encoding object is returned on each access. Characters outside
            ' that code page do not survive the conversion to bytes.
            Return System.Text.Encoding.GetEncoding(1252)
        End Get
    End Property

    ''' <summary>
    ''' Expects an even-length hex string, and each pair of digits becomes one byte. For example,
    ''' "0AFF" gives {&amp;H0A, &amp;HFF}. With length 4, the upper bound is 4/2-1 = 1, which makes
    ''' two slots.
    ''' </summary>
    Public Shared Function HexadecimalParaByteArray(ByVal hex As String) As Byte()
        Dim comprimento = hex.Length
        Dim bytes = New Byte(CInt(comprimento / 2 - 1)) {}
        For i As Integer = 0 To comprimento - 1 Step 2
            ' i is always even, so i/2 is an exact integer before CInt.
            bytes(CInt(i / 2)) = Convert.ToByte(hex.Substring(i, 2), 16)
        Next
        Return bytes
    End Function

    Public Shared Function ByteArrayParaHexadecimal(ByVal bytes As Byte(), Optional ByVal removeHyphens As Boolean = True) As String
        ' BitConverter gives "0A-FF". With removeHyphens it becomes "0AFF".
        Dim hexadecimal = BitConverter.ToString(bytes)
        If removeHyphens Then
            hexadecimal = hexadecimal.Replace("-", "")
        End If
        Return hexadecimal.ToUpper()
    End Function

    Public Shared Function ToByteArray(ByVal byteString As String) As Byte()
        ' The string is parsed as an integer and each decimal digit becomes one byte holding that
        ' digit's value. For example, "010" parses to 10 and gives {1, 0}.
        Return CInt(byteString).ToString().ToCharArray().Select(Function(x) CByte(x.ToString())).ToArray()
    End Function

    Public Shared Function CriarHashAES() As Byte()
        ' Fills 32 bytes from the cryptographic generator, which matches the size of an AES-256
        ' key.
        Dim random As RandomNumberGenerator = RandomNumberGenerator.Create()
        Dim chave = New Byte(31) {}
        random.GetBytes(chave)

        Return chave
    End Function

    ''' <summary>
    ''' Builds a 32-byte key by XORing the master key bytes with SHA-256 of senha. That key
    ''' AES-encrypts SHA-256 of cabecalho. defaultMasterKey must decode to at least 32 bytes (64 hex
    ''' digits), or the XOR loop indexes past its end.
    ''' </summary>
    Public Shared Function CriarAutenticacao(ByVal defaultMasterKey As String, ByVal cabecalho As String, ByVal senha As String) As String
        Dim defaultMasterKeyByteArray = HexadecimalParaByteArray(defaultMasterKey)
        Dim shahash1 = SHA256.Create().ComputeHash(Encoding.GetBytes(cabecalho))
        Dim shahash2 = SHA256.Create().ComputeHash(Encoding.GetBytes(senha))
        Dim chave = New Byte(shahash1.Length - 1) {}

        For i = 0 To chave.Length - 1
            chave(i) = defaultMasterKeyByteArray(i) Xor shahash2(i)
        Next

        ' The 32-byte hash is exactly two AES blocks with no padding, so the result is 64
        ' uppercase hex characters.
        Return BitConverter.ToString(CriarChaveAES(chave, shahash1)).Replace("-", "")
    End Function

    ''' <summary>
    ''' Padding is None, so hash must be a multiple of 16 bytes long. chaveSessao must be a valid
    ''' AES key length, and CriarAutenticacao passes 32 bytes.
    ''' </summary>
    Public Shared Function CriarChaveAES(ByVal chaveSessao As Byte(), ByVal hash As Byte()) As Byte()

        Using _aes As Aes = Aes.Create()
            _aes.Mode = CipherMode.ECB
            _aes.KeySize = 256
            _aes.Padding = PaddingMode.None

            ' ECB uses no IV, so none is supplied.
            Dim _encryptor = _aes.CreateEncryptor(chaveSessao, Nothing)

            Using _ms = New MemoryStream()
                Using _cs = New CryptoStream(_ms, _encryptor, CryptoStreamMode.Write)
                    _cs.Write(hash, 0, hash.Length)
                    _cs.FlushFinalBlock()
                End Using

                ' ToArray still returns the data after the CryptoStream's disposal has closed the
                ' MemoryStream.
                Return _ms.ToArray()
            End Using
        End Using
    End Function

    Public Shared Function EncriptarRSA2048(ByVal valor As String, ByVal modulo As String, ByVal expoente As String) As String
        Dim _rsa2048 As String
        ' FromXmlString expects Base64, so the hex modulus and the digit-split exponent are
        ' re-encoded.
        Dim _modulo = Convert.ToBase64String(Criptografia.HexadecimalParaByteArray(modulo))
        Dim _expoente = Convert.ToBase64String(Criptografia.ToByteArray(expoente))
        Dim _valor = Criptografia.Encoding.GetBytes(valor)
        Using _RSA = New RSACryptoServiceProvider(2048)
            _RSA.FromXmlString(String.Format("<RSAKeyValue><Modulus>{0}</Modulus><Exponent>{1}</Exponent></RSAKeyValue>", _modulo, _expoente))
            ' False selects PKCS#1 v1.5 padding. The input must fit in the modulus size minus 11
            ' bytes, and the padding is random, so each call gives different hex.
            _rsa2048 = Criptografia.ByteArrayParaHexadecimal(_RSA.Encrypt(_valor, False), True)
        End Using
        Return _rsa2048
    End Function

    ''' <summary>
    ''' hash is the key, and the IV is fixed at 16 zero bytes, matching DesencriptarAESCBC. Zeros
    ''' padding fills up to a 16-byte boundary, so 20 bytes of text give 32 bytes, or 64 hex
    ''' characters.
    ''' </summary>
    Public Shared Function EncriptarAESCBC(ByVal dados As String, ByVal hash As Byte()) As String
        Using _aes As New AesManaged() With {.Mode = CipherMode.CBC, .Padding = PaddingMode.Zeros}
            Dim IV = New Byte(15) {}
            Dim _encryptor = _aes.CreateEncryptor(hash, IV)

            Using _ms = New MemoryStream()
                Using _cs = New CryptoStream(_ms, _encryptor, CryptoStreamMode.Write)
                    Dim bytes = Encoding.GetBytes(dados)
                    _cs.Write(bytes, 0, bytes.Length)
                    _cs.FlushFinalBlock()
                End Using
                Return Criptografia.ByteArrayParaHexadecimal(_ms.ToArray(), True)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Takes raw cipher bytes rather than hex. Key and IV must match EncriptarAESCBC.
    ''' </summary>
    Public Shared Function DesencriptarAESCBC(ByVal dados As Byte(), ByVal hash As Byte()) As String
        Using _aes As New AesManaged() With {.Mode = CipherMode.CBC, .Padding = PaddingMode.Zeros}
            Dim IV = New Byte(15) {}
            Dim _decryptor = _aes.CreateDecryptor(hash, IV)

            Using _ms = New MemoryStream(dados)
                Using _cs = New CryptoStream(_ms, _decryptor, CryptoStreamMode.Read)
                    ' Zeros padding never makes the plaintext longer than the ciphertext, so a
                    ' buffer of the input's length is enough.
                    Dim bytes = New Byte(CInt(_ms.Length - 1)) {}
                    Dim lidos As Integer = 0, n As Integer
                    ' Read can return fewer bytes than requested, so the loop runs until the
                    ' stream ends or the buffer is full.
                    Do
                        n = _cs.Read(bytes, lidos, bytes.Length - lidos)
                        lidos += n
                    Loop While n > 0 AndAlso lidos < bytes.Length

                    ' The zero padding is not removed by the cipher, so it is trimmed from the text.
                    Return Encoding.GetString(bytes, 0, lidos).TrimEnd(ChrW(0))
                End Using
            End Using
        End Using
    End Function
End Class
