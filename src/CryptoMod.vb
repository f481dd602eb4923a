Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Encrypts and decrypts a file in place with a symmetric algorithm chosen by name ("Rijndael").
''' The salt and IV come from the SHA-256 of SaltIVFile's contents, the key from Password and that
''' salt. The file starts with a check value of the key, so a wrong password throws in DecryptFile
''' and leaves the file as it was.
''' </summary>
Public Class CryptoMod
    Private algorithm As SymmetricAlgorithm
    Public Property SaltIVFile As String
    Public Property Password As String
    Public Property SourceFileName As String

    Public Sub New(ByVal algorithmName As String)
        algorithm = SymmetricAlgorithm.Create(algorithmName)
    End Sub

    Public Sub EncryptFile()
        Dim key As Byte() = Nothing, iv As Byte() = Nothing, check As Byte() = Nothing
        MakeKey(key, iv, check)
        Dim plain As Byte() = File.ReadAllBytes(SourceFileName)
        Dim cipher As Byte() = algorithm.CreateEncryptor(key, iv).TransformFinalBlock(plain, 0, plain.Length)
        File.WriteAllBytes(SourceFileName, check.Concat(cipher).ToArray)
    End Sub

    Public Sub DecryptFile()
        Dim key As Byte() = Nothing, iv As Byte() = Nothing, check As Byte() = Nothing
        MakeKey(key, iv, check)
        Dim content As Byte() = File.ReadAllBytes(SourceFileName)
        If content.Length < check.Length OrElse Not content.Take(check.Length).SequenceEqual(check) Then
            Throw New CryptographicException("The password does not open " & SourceFileName & ".")
        End If
        Dim plain As Byte() = algorithm.CreateDecryptor(key, iv).TransformFinalBlock(content, check.Length, content.Length - check.Length)
        File.WriteAllBytes(SourceFileName, plain)
    End Sub

    Private Sub MakeKey(ByRef key As Byte(), ByRef iv As Byte(), ByRef check As Byte())
        Dim hash As Byte()
        Using sha As SHA256 = SHA256.Create()
            hash = sha.ComputeHash(File.ReadAllBytes(SaltIVFile))
        End Using
        iv = hash.Skip(16).Take(algorithm.BlockSize \ 8).ToArray
        Dim derive As New Rfc2898DeriveBytes(Password, hash.Take(16).ToArray, 1000)
        key = derive.GetBytes(algorithm.KeySize \ 8)
        check = derive.GetBytes(16)
    End Sub
End Class
