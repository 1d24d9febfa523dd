' Stand-in helper for the host SDK (not one of the SDK's own names): writes a stand-in data object
' to a file as XML, plain or encrypted with a key, and reads it back.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Serialization

Namespace DRADEVIO.bt.psa.v2.Standin

    ''' <summary>
    ''' Turns an object into XML bytes and back, and Save and Load put those bytes in a file,
    ''' encrypted when a key is given (an empty key still encrypts; only Nothing stores plain XML).
    ''' The encrypted layout is an 8-byte marker, a 16-byte random salt, a 16-byte IV, the AES
    ''' cipher text, then a 32-byte HMAC-SHA256 of everything before it. Both keys come from PBKDF2
    ''' on the key and salt. Decrypt checks the marker and the HMAC before decrypting, and Load
    ''' gives Nothing on any failure.
    ''' </summary>
    Public NotInheritable Class CXmlStore

        Private Shared ReadOnly Magic As Byte() = Encoding.ASCII.GetBytes("PSAENC01")

        Private Sub New()
        End Sub

        Public Shared Function ToXml(ByVal value As Object) As Byte()
            Using stream As New MemoryStream
                Dim serializer As New XmlSerializer(value.GetType())
                serializer.Serialize(stream, value)
                Return stream.ToArray()
            End Using
        End Function

        Public Shared Function FromXml(Of T)(ByVal data As Byte()) As T
            Using stream As New MemoryStream(data)
                Return DirectCast(New XmlSerializer(GetType(T)).Deserialize(stream), T)
            End Using
        End Function

        ''' <summary>Saves as XML; with a key (even ""), encrypted with it (AES, with an HMAC that a wrong key fails).</summary>
        Public Shared Sub Save(ByVal value As Object, ByVal path As String, Optional ByVal key As String = Nothing)
            Dim data As Byte() = ToXml(value)
            If key IsNot Nothing Then data = Encrypt(data, key)
            Dim folder As String = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(path))
            If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
            File.WriteAllBytes(path, data)
        End Sub

        ''' <summary>Reads what Save wrote; Nothing when the file is missing, unreadable or the key is wrong.</summary>
        Public Shared Function Load(Of T As Class)(ByVal path As String, Optional ByVal key As String = Nothing) As T
            Try
                If Not File.Exists(path) Then Return Nothing
                Dim data As Byte() = File.ReadAllBytes(path)
                If key IsNot Nothing Then
                    data = Decrypt(data, key)
                    If data Is Nothing Then Return Nothing
                End If
                Return FromXml(Of T)(data)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Shared Sub DeriveKeys(ByVal key As String, ByVal salt As Byte(), ByRef cryptKey As Byte(), ByRef macKey As Byte())
            Using derive As New Rfc2898DeriveBytes(If(key, ""), salt, 10000)
                cryptKey = derive.GetBytes(32)
                macKey = derive.GetBytes(32)
            End Using
        End Sub

        Public Shared Function Encrypt(ByVal plain As Byte(), ByVal key As String) As Byte()
            Dim salt(15) As Byte, cryptKey As Byte() = Nothing, macKey As Byte() = Nothing
            Using random As RandomNumberGenerator = RandomNumberGenerator.Create()
                random.GetBytes(salt)
            End Using
            DeriveKeys(key, salt, cryptKey, macKey)
            Using aes As Aes = Aes.Create()
                aes.Key = cryptKey
                aes.GenerateIV()
                Dim cipher As Byte()
                Using encryptor As ICryptoTransform = aes.CreateEncryptor()
                    cipher = encryptor.TransformFinalBlock(plain, 0, plain.Length)
                End Using
                Using stream As New MemoryStream
                    stream.Write(Magic, 0, Magic.Length)
                    stream.Write(salt, 0, salt.Length)
                    stream.Write(aes.IV, 0, aes.IV.Length)
                    stream.Write(cipher, 0, cipher.Length)
                    Using hmac As New HMACSHA256(macKey)
                        Dim mac As Byte() = hmac.ComputeHash(stream.ToArray())
                        stream.Write(mac, 0, mac.Length)
                    End Using
                    Return stream.ToArray()
                End Using
            End Using
        End Function

        ''' <summary>Nothing when the data was not encrypted by Encrypt with this key.</summary>
        Public Shared Function Decrypt(ByVal data As Byte(), ByVal key As String) As Byte()
            Const HeaderLength As Integer = 8 + 16 + 16, MacLength As Integer = 32
            If data.Length < HeaderLength + MacLength Then Return Nothing
            For i As Integer = 0 To Magic.Length - 1
                If data(i) <> Magic(i) Then Return Nothing
            Next
            Dim salt(15) As Byte, iv(15) As Byte, cryptKey As Byte() = Nothing, macKey As Byte() = Nothing
            Array.Copy(data, 8, salt, 0, 16)
            Array.Copy(data, 24, iv, 0, 16)
            DeriveKeys(key, salt, cryptKey, macKey)
            Using hmac As New HMACSHA256(macKey)
                Dim mac As Byte() = hmac.ComputeHash(data, 0, data.Length - MacLength)
                For i As Integer = 0 To MacLength - 1
                    If mac(i) <> data(data.Length - MacLength + i) Then Return Nothing
                Next
            End Using
            Using aes As Aes = Aes.Create()
                aes.Key = cryptKey
                aes.IV = iv
                Using decryptor As ICryptoTransform = aes.CreateDecryptor()
                    Return decryptor.TransformFinalBlock(data, HeaderLength, data.Length - HeaderLength - MacLength)
                End Using
            End Using
        End Function

    End Class

End Namespace
