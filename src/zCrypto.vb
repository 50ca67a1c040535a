' zCrypto: the program's text encryption (MdlsLock.Mdl_EncryptStr / Mdl_DecryptStr).
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' DES over the UTF-8 bytes of a text, written as upper-case HEX. Key and IV come from the MD5 of
''' the key word (bytes 0-7 the key, 8-15 the IV), so the same text under the same word always
''' gives the same HEX: the login compares the stored ID_S with a fresh encryption.
''' </summary>
Public NotInheritable Class zCrypto

    Public Enum EncodingType
        HEX
    End Enum

    Public Enum Algorithm
        DES
    End Enum

    Public Shared Encoding As EncodingType = EncodingType.HEX
    Public Shared EncryptionAlgorithm As Algorithm = Algorithm.DES
    Public Shared Key As String = ""
    Public Shared Content As String = ""
    Public Shared CryptoException As Exception

    Private Sub New()
    End Sub

    Private Shared Function NewDES() As DESCryptoServiceProvider
        Dim Hash As Byte()
        Using Md5_ As MD5 = MD5.Create()
            Hash = Md5_.ComputeHash(System.Text.Encoding.UTF8.GetBytes(If(Key, "")))
        End Using
        Dim Des_ As New DESCryptoServiceProvider
        Des_.Mode = CipherMode.CBC
        Des_.Padding = PaddingMode.PKCS7
        Dim Key_(7), IV_(7) As Byte
        Array.Copy(Hash, 0, Key_, 0, 8)
        Array.Copy(Hash, 8, IV_, 0, 8)
        Des_.Key = Key_
        Des_.IV = IV_
        Return Des_
    End Function

    ''' <summary>Encrypts Text into Content as HEX; on failure keeps the error in CryptoException.</summary>
    Public Shared Function EncryptString(ByVal Text As String) As Boolean
        Try
            Dim Data As Byte() = System.Text.Encoding.UTF8.GetBytes(If(Text, ""))
            Dim Result As Byte()
            Using Des_ As DESCryptoServiceProvider = NewDES(), Enc As ICryptoTransform = Des_.CreateEncryptor()
                Result = Enc.TransformFinalBlock(Data, 0, Data.Length)
            End Using
            Dim Sb As New StringBuilder(Result.Length * 2)
            For Each B As Byte In Result
                Sb.Append(B.ToString("X2"))
            Next
            Content = Sb.ToString
            CryptoException = Nothing
            Return True
        Catch ex As Exception
            CryptoException = ex
            Return False
        End Try
    End Function

    ''' <summary>Decrypts the HEX in Content back into Content; on failure keeps the error in CryptoException.</summary>
    Public Shared Function DecryptString() As Boolean
        Try
            Dim Hex_ As String = If(Content, "").Trim
            If Hex_.Length Mod 2 <> 0 Then Throw New FormatException("متن رمز شده معتبر نيست")
            Dim Data(Hex_.Length \ 2 - 1) As Byte
            For i As Integer = 0 To Data.Length - 1
                Data(i) = Convert.ToByte(Hex_.Substring(i * 2, 2), 16)
            Next
            Dim Result As Byte()
            Using Des_ As DESCryptoServiceProvider = NewDES(), Dec As ICryptoTransform = Des_.CreateDecryptor()
                Result = Dec.TransformFinalBlock(Data, 0, Data.Length)
            End Using
            Content = System.Text.Encoding.UTF8.GetString(Result)
            CryptoException = Nothing
            Return True
        Catch ex As Exception
            CryptoException = ex
            Return False
        End Try
    End Function

End Class
