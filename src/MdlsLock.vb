Imports Maps.zCrypto

Module MdlsLock
    Public DB_PasEncript As String = "<DB_ENCRYPTION_KEY>"
    Public PasEncript As String = "<ENCRYPTION_KEY>"

    Public ID_SYS As Int64 = 1
    Public ID_SYS_TMP As Int64 = 110

    Private LockCode As String
    Private HardCode As String

    Function Mdl_EncryptStr(ByVal InputStr As String, ByVal KeyWord As String) As String
        ' zCrypto's settings are shared, so each call sets encoding, algorithm and key again
        ' before working. On success the hex-encoded result is read from Content; on failure the
        ' exception's message text is returned in its place.
        zCrypto.Encoding = EncodingType.HEX
        zCrypto.EncryptionAlgorithm = Algorithm.DES
        zCrypto.Key = KeyWord
        If EncryptString(InputStr) Then
            Return Content
        Else
            Return CryptoException.Message
        End If
    End Function

    Function Mdl_DecryptStr(ByVal InputStr As String, ByVal KeyWord As String) As String
        zCrypto.Encoding = EncodingType.HEX
        zCrypto.EncryptionAlgorithm = Algorithm.DES
        zCrypto.Key = KeyWord
        ' Decryption reads its input from Content, so the input is loaded there before
        ' DecryptString.
        zCrypto.Content = InputStr
        If DecryptString() Then
            Return Content
        Else
            Return CryptoException.Message
        End If
    End Function
End Module
