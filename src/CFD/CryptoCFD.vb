Namespace CFD
''' <summary>
''' Signs text with an encrypted RSA private key through native diCrPKI calls. The native failures
''' checked here come back as empty results, not exceptions.
''' </summary>
Public Class CryptoCFD

    Private Declare Function RSA_ReadEncPrivateKey Lib "diCrPKI.dll" (ByVal sbOutput As System.Text.StringBuilder, ByVal nOutputLen As Integer, ByVal strPVKFile As String, ByVal strPassword As String, ByVal nOptions As Integer) As Integer
    Private Declare Function RSA_KeyBytes Lib "diCrPKI.dll" (ByVal strRsaKey64 As String) As Integer
    Private Declare Function RSA_EncodeMsg Lib "diCrPKI.dll" (ByVal abOutput() As Byte, ByVal nOutputLen As Integer, ByVal abMessage() As Byte, ByVal nMsgLen As Integer, ByVal nOptions As Integer) As Integer
    Private Declare Function RSA_RawPrivate Lib "diCrPKI.dll" (ByVal abData() As Byte, ByVal nDataLen As Integer, ByVal privateKeyStr As String, ByVal nOptions As Integer) As Integer


    ''' <summary>
    ''' The member order sets the flag value passed to the native encoder, so reordering or
    ''' inserting members changes which hash is requested.
    ''' </summary>
    Public Enum HashAlgorithm
        Sha1
        Md5
        Md2
        Sha256
        Sha384
        Sha512
        Sha224
    End Enum

    Public Shared Function ReadEncPrivateKey(ByVal privateKeyFile As String, ByVal password As String) As System.Text.StringBuilder
        Dim nResult As Integer
        Dim sbDecPVK As New System.Text.StringBuilder(0)
        ' The first call, with a zero-length buffer, only asks for the size. A positive result is
        ' the length needed.
        nResult = RSA_ReadEncPrivateKey(sbDecPVK, 0, privateKeyFile, password, 0)

        ' If success, allocate appropriate buffer and fill out the StringBuilder.
        '----------------------------------------------------------------------------
        If nResult > 0 Then
            ' The buffer is sized exactly to the reported length and filled by a second call. If
            ' the first call returns zero or less, the empty StringBuilder is returned with no
            ' error.
            sbDecPVK = New System.Text.StringBuilder(nResult)
            RSA_ReadEncPrivateKey(sbDecPVK, sbDecPVK.Capacity, privateKeyFile, password, 0)
        End If
        Return sbDecPVK
    End Function


    Public Shared Function KeyBytes(ByVal strRsaKey As String) As Integer
        Return (RSA_KeyBytes(strRsaKey))
    End Function

    Public Shared Function EncodeMsgForSignature(ByVal keyBytes As Integer, ByVal message() As Byte, ByVal hashAlg As HashAlgorithm) As Byte()
        Dim encoding As Byte()
        Dim flags As Integer
        ' Use PKCS #1 type 1 padding for a signature
        '----------------------------------------------------------------------
        flags = hashAlg + 32
        If (keyBytes <= 0) Then
            Return New Byte() {}
        End If
        ' Allocate a buffer of keyBytes size.
        '-----------------------------------------------------
        ReDim encoding(keyBytes - 1)

        ' Call the API function
        '-----------------------------------------------------------------
        If (RSA_EncodeMsg(encoding, encoding.Length, message, message.Length, flags) <> 0) Then
            Return New Byte() {}
        End If
        Return encoding
    End Function

    Public Shared Function RawPrivate(ByVal data() As Byte, ByVal privateKeyStr As String) As Byte()
        Dim temp As Byte()

        ' RSA_RawPrivate modifies the contents of the array. So, copy the
        ' parameter to a temporary buffer so the caller's copy
        ' stays unchanged.
        ReDim temp(data.Length - 1)
        data.CopyTo(temp, 0)

        ' Works on the copy. Any nonzero return yields an empty array rather than partly
        ' transformed data.
        If (RSA_RawPrivate(temp, temp.Length, privateKeyStr, 0) <> 0) Then
            Return New Byte() {}
        End If
        Return temp
    End Function

    Public Shared Function Cifrar(ByVal llaveprivada As String, ByVal password As System.Text.StringBuilder, ByVal cadenaoriginal As String) As String


        Dim bytCadenaOriginal(), bytrawprivate(), bytencodemsg() As Byte
        Dim intkeyBytes As Integer
        Dim sbDecPrivKey As System.Text.StringBuilder
        Dim strSelloCadOriginal As String = String.Empty

        ' The decrypted key is kept only as a string in memory and is passed to both later native
        ' calls.
        sbDecPrivKey = ReadEncPrivateKey(llaveprivada, password.ToString)
        intkeyBytes = KeyBytes(sbDecPrivKey.ToString)

        ' The signature covers the UTF-8 bytes of the text. A different encoding would produce a
        ' different signature.
        bytCadenaOriginal = System.Text.Encoding.UTF8.GetBytes(cadenaoriginal)
        ' SHA-1 is fixed here, so changing it changes every signature this method produces.
        bytencodemsg = EncodeMsgForSignature(intkeyBytes, bytCadenaOriginal, HashAlgorithm.Sha1)
        bytrawprivate = RawPrivate(bytencodemsg, sbDecPrivKey.ToString)
        ' An empty array from a failed step becomes an empty string, so callers must treat "" as
        ' failure.
        strSelloCadOriginal = System.Convert.ToBase64String(bytrawprivate)

        Return strSelloCadOriginal
    End Function
End Class
End Namespace
