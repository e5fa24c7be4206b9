' Stands in for CryptoXML's XMLEncryptor (not served), which 002_PrivoVia uses to keep a DataSet's
' XML (GoSettings.xml.enc, encrypted GeoSearch layers, the report layer) in an encrypted file.
' Only what 002 calls: New(id, key), WriteEncryptedXML(ds, path) and ReadEncryptedXML(path).
' The work is the framework's: AES-256-CBC with a key that Rfc2898DeriveBytes derives from the
' (id, key) pair and a random salt; the file holds salt, IV and then the encrypted XML (with its
' schema). A file reads back only with the same id and key, case and all.
Imports System.Text
Imports System.Xml

Namespace CryptoXML

    Public Class XMLEncryptor

        Private Const SaltLength As Integer = 16
        Private Const IvLength As Integer = 16
        Private Const Iterations As Integer = 10000

        Private ReadOnly m_Password As String

        Public Sub New(ByVal id As String, ByVal key As String)
            ' Both parts key the file: the same key under another id does not read it.
            m_Password = id & ChrW(0) & key
        End Sub

        ''' <summary>Writes the DataSet's XML with its schema, encrypted, to the file.</summary>
        Public Sub WriteEncryptedXML(ByVal ds As DataSet, ByVal path As String)
            Dim plain As New MemoryStream
            ds.WriteXml(plain, XmlWriteMode.WriteSchema)

            Dim salt(SaltLength - 1) As Byte
            Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                rng.GetBytes(salt)
            End Using

            Using aes As Aes = MakeAes(salt)
                aes.GenerateIV()
                Using fs As New FileStream(path, FileMode.Create, FileAccess.Write)
                    fs.Write(salt, 0, salt.Length)
                    fs.Write(aes.IV, 0, aes.IV.Length)
                    Using cs As New CryptoStream(fs, aes.CreateEncryptor(), CryptoStreamMode.Write)
                        cs.Write(plain.GetBuffer(), 0, CInt(plain.Length))
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Reads a file that WriteEncryptedXML wrote back into a DataSet. Returns Nothing when the
        ''' file cannot be read with this id and key (or is not such a file); a missing file throws.
        ''' </summary>
        Public Function ReadEncryptedXML(ByVal path As String) As DataSet
            Dim data As Byte() = File.ReadAllBytes(path)
            ' AES-CBC text comes in whole 16-byte blocks; anything else is no such file.
            If data.Length <= SaltLength + IvLength OrElse (data.Length - SaltLength - IvLength) Mod 16 <> 0 Then Return Nothing

            Dim salt(SaltLength - 1) As Byte
            Dim iv(IvLength - 1) As Byte
            Array.Copy(data, 0, salt, 0, SaltLength)
            Array.Copy(data, SaltLength, iv, 0, IvLength)

            Dim plain As Byte()
            Try
                Using aes As Aes = MakeAes(salt)
                    aes.IV = iv
                    Using dec As ICryptoTransform = aes.CreateDecryptor()
                        plain = dec.TransformFinalBlock(data, SaltLength + IvLength, data.Length - SaltLength - IvLength)
                    End Using
                End Using
            Catch ex As CryptographicException
                Return Nothing
            End Try

            Dim ds As New DataSet
            Try
                ds.ReadXml(New MemoryStream(plain))
            Catch ex As XmlException
                Return Nothing
            End Try
            Return ds
        End Function

        Private Function MakeAes(ByVal salt As Byte()) As Aes
            Dim aes As Aes = Aes.Create()
            aes.KeySize = 256
            aes.Mode = CipherMode.CBC
            aes.Padding = PaddingMode.PKCS7
            Using kdf As New Rfc2898DeriveBytes(Encoding.UTF8.GetBytes(m_Password), salt, Iterations, HashAlgorithmName.SHA256)
                aes.Key = kdf.GetBytes(32)
            End Using
            Return aes
        End Function

    End Class

End Namespace
