Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

''' <summary>A CSD-like test certificate made with openssl into a temp folder at test time (.cer DER,
''' .key PKCS#8 DER encrypted, .pfx), never a product key.</summary>
Public Class CertificadoPrueba
    Public Const Password As String = "12345678a"
    Public Shared ReadOnly Carpeta As String = Crear()
    Public Shared ReadOnly Property RutaCer As String
        Get
            Return Path.Combine(Carpeta, "csd.cer")
        End Get
    End Property
    Public Shared ReadOnly Property RutaKey As String
        Get
            Return Path.Combine(Carpeta, "csd.key")
        End Get
    End Property

    Private Shared Function Crear() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "lorvato-csd-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each args In {"req -x509 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 30 -subj /CN=EMPRESA_PRUEBA/x500UniqueIdentifier=EKU9003173C9/serialNumber=EKU9003173C9",
                          "x509 -in c.pem -outform DER -out csd.cer",
                          "pkcs8 -topk8 -in k.pem -outform DER -out csd.key -v2 des3 -passout pass:" & Password,
                          "pkcs12 -export -in c.pem -inkey k.pem -out csd.pfx -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -passout pass:" & Password}
            Dim p = Process.Start(New ProcessStartInfo("openssl", args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardError = True})
            p.StandardError.ReadToEnd() : p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException("openssl " & args)
        Next
        Return dir
    End Function
End Class

Public Class ServicesTests
    <Fact>
    Public Sub CifrarSignsCadenaWithEncryptedKey()
        Dim cadena = "||4.0|A|1|2024-01-01T00:00:00|ñ||"
        Dim sello = LorvaTo.CFD.CryptoCFD.Cifrar(CertificadoPrueba.RutaKey, New System.Text.StringBuilder(CertificadoPrueba.Password), cadena)
        Dim rsa = CType(New X509Certificate2(CertificadoPrueba.RutaCer).PublicKey.Key, RSACryptoServiceProvider)
        Assert.True(rsa.VerifyData(System.Text.Encoding.UTF8.GetBytes(cadena), "SHA1", Convert.FromBase64String(sello)))
    End Sub

    <Fact>
    Public Sub CifrarWithWrongPasswordGivesEmptySello()
        Assert.Equal("", LorvaTo.CFD.CryptoCFD.Cifrar(CertificadoPrueba.RutaKey, New System.Text.StringBuilder("otra"), "||a||"))
    End Sub
End Class
