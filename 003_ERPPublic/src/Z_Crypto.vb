''' <summary>
''' Encrypts and decrypts text with a key word; the result is kept in Content as hex text (DES).
''' </summary>
Public Class Z_Crypto
    Public Enum EncodingType
        HEX
    End Enum
    Public Enum Algorithm
        DES
    End Enum

    Public Shared Encoding As EncodingType = EncodingType.HEX
    Public Shared EncryptionAlgorithm As Algorithm = Algorithm.DES
    Public Shared Key As String
    Public Shared Content As String

    ''' <summary>
    ''' Each call builds a fresh DES instance from the current shared Key, and a Nothing Key is
    ''' hashed as an empty string. DES takes 8 key bytes and 8 vector bytes, so the key is the first
    ''' 8 bytes of the 32-byte SHA-256 hash and the vector is bytes 24 to 31. The same Key therefore
    ''' always yields the same pair.
    ''' </summary>
    Private Shared Function Create_Algorithm() As SymmetricAlgorithm
        Dim xAlgorithm As SymmetricAlgorithm = DES.Create()
        ' The key and the vector are taken from the hash of the key word, cut to the algorithm's sizes.
        Dim Hash() As Byte
        Using xSHA As SHA256 = SHA256.Create()
            Hash = xSHA.ComputeHash(System.Text.Encoding.UTF8.GetBytes(If(Key, "")))
        End Using
        Dim xKey(xAlgorithm.KeySize \ 8 - 1) As Byte, xIV(xAlgorithm.BlockSize \ 8 - 1) As Byte
        Array.Copy(Hash, xKey, xKey.Length)
        Array.Copy(Hash, Hash.Length - xIV.Length, xIV, 0, xIV.Length)
        xAlgorithm.Key = xKey
        xAlgorithm.IV = xIV
        Return xAlgorithm
    End Function

    ''' <summary>
    ''' Encrypts the UTF-8 bytes of Text, padded to whole 8-byte blocks, and stores them in Content
    ''' as upper-case hex without dashes: 5 bytes of text pad to 8 and give 16 hex characters. On
    ''' any exception, such as a Nothing Text, it returns False and leaves Content as it was.
    ''' </summary>
    Public Shared Function EncryptString(ByVal Text As String) As Boolean
        Try
            Using xAlgorithm As SymmetricAlgorithm = Create_Algorithm(), xEncryptor As ICryptoTransform = xAlgorithm.CreateEncryptor()
                Dim Data() As Byte = System.Text.Encoding.UTF8.GetBytes(Text)
                Data = xEncryptor.TransformFinalBlock(Data, 0, Data.Length)
                Content = BitConverter.ToString(Data).Replace("-", "")
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads Content at two hex characters per byte, decrypts with the current Key and replaces
    ''' Content with the text. An odd last character is dropped by the integer division. Bad hex, a
    ''' padding failure or a Nothing Content returns False and leaves Content unchanged.
    ''' </summary>
    Public Shared Function DecryptString() As Boolean
        Try
            Dim Data(Content.Length \ 2 - 1) As Byte
            For i As Integer = 0 To Data.Length - 1
                Data(i) = Convert.ToByte(Content.Substring(i * 2, 2), 16)
            Next
            Using xAlgorithm As SymmetricAlgorithm = Create_Algorithm(), xDecryptor As ICryptoTransform = xAlgorithm.CreateDecryptor()
                Content = System.Text.Encoding.UTF8.GetString(xDecryptor.TransformFinalBlock(Data, 0, Data.Length))
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
