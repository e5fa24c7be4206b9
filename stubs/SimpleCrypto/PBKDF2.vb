' Stands in for SimpleCrypto's PBKDF2 (not served), with which 002_PrivoVia's frmManageContainers
' stores an account's password as Salt and SecurePassword (GoContainerEntity). Only what 002 calls:
' GenerateSalt and Compute(text, salt). The work is the framework's Rfc2898DeriveBytes.
' The salt is a string "<iterations>.<Base64 of 16 random bytes>"; the hash is Base64 of 32 bytes of
' PBKDF2-HMAC-SHA256 over the text's UTF-8, with the salt string's UTF-8 as the PBKDF2 salt and the
' iteration count the salt names. A password is right when
' Compute(password, storedSalt) = storedSecurePassword.
Imports System.Text

Namespace SimpleCrypto

    Public Class PBKDF2

        Private Const SaltSize As Integer = 16
        Private Const HashSize As Integer = 32
        Private Const HashIterations As Integer = 10000

        ''' <summary>A new random salt, which carries the iteration count that Compute uses.</summary>
        Public Function GenerateSalt() As String
            Dim bytes(SaltSize - 1) As Byte
            Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                rng.GetBytes(bytes)
            End Using
            Return HashIterations.ToString(Globalization.CultureInfo.InvariantCulture) & "." & Convert.ToBase64String(bytes)
        End Function

        ''' <summary>The hash of the text with the salt (one GenerateSalt made), as Base64.</summary>
        Public Function Compute(ByVal textToHash As String, ByVal salt As String) As String
            Dim dot As Integer = salt.IndexOf("."c)
            If dot < 1 Then Throw New FormatException("The salt is not one that GenerateSalt made.")
            Dim iterations As Integer = Integer.Parse(salt.Substring(0, dot), Globalization.CultureInfo.InvariantCulture)
            Dim saltBytes As Byte() = Encoding.UTF8.GetBytes(salt)
            Using kdf As New Rfc2898DeriveBytes(Encoding.UTF8.GetBytes(textToHash), saltBytes, iterations, HashAlgorithmName.SHA256)
                Return Convert.ToBase64String(kdf.GetBytes(HashSize))
            End Using
        End Function

    End Class

End Namespace
