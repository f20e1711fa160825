Imports System.Text
Imports System.IO
Imports System.Security.Cryptography
Public Class CODEC
    ''' <summary>
    ''' Encrypts with DES, using the first 8 characters of strEncrKey (UTF-8) as the key and a fixed
    ''' IV, and returns Base64 text. On any exception it returns the exception message instead, so
    ''' the caller gets a string either way and cannot tell ciphertext from an error by its type.
    ''' </summary>
    Public Shared Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        Dim bytes As Byte() = New Byte(-1) {}
        Dim IV As Byte() = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Try
            ' Left returns the whole key unchanged when it is shorter than 8 characters.
            bytes = Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider
            Dim inputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(bytes, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' FlushFinalBlock pads and writes the last block into ms; without it the output would
            ' lack its final block.
            cs.FlushFinalBlock()
            Encrypt = Convert.ToBase64String(ms.ToArray)
        Catch ex As Exception
            Encrypt = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Reverses Encrypt, so it needs the same first 8 key characters and the same IV. Bad Base64,
    ''' or a key that breaks padding, ends in the catch and returns the message text.
    ''' </summary>
    Public Shared Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim bytes As Byte() = New Byte(-1) {}
        Dim IV As Byte() = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        ' This buffer is replaced by the FromBase64String result before it is read.
        Dim inputByteArray(strText.Length) As Byte
        Try
            bytes = Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
            Dim des As New DESCryptoServiceProvider
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(bytes, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            ' The bytes are decoded as UTF-8 to match the encoding Encrypt used.
            Decrypt = Encoding.UTF8.GetString(ms.ToArray)
        Catch ex As Exception
            Decrypt = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Same pipeline as Encrypt, but the key comes from the first 2 characters and the IV has 2
    ''' bytes.
    ''' </summary>
    Public Shared Function Encrypt2(ByVal strText As String, ByVal strEncrKey As String) As String
        Dim bytes As Byte() = New Byte(-1) {}
        Dim IV As Byte() = {&H12, &H34}
        Try
            bytes = Encoding.UTF8.GetBytes(Left(strEncrKey, 2))
            Dim des As New DESCryptoServiceProvider
            Dim inputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(bytes, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Encrypt2 = Convert.ToBase64String(ms.ToArray)
        Catch ex As Exception
            Encrypt2 = ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Mirrors Decrypt with the 2-character key prefix and 2-byte IV, and returns exception text on
    ''' failure.
    ''' </summary>
    Public Shared Function Decrypt2(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim bytes As Byte() = New Byte(-1) {}
        Dim IV As Byte() = {&H12, &H34}
        Dim inputByteArray(strText.Length) As Byte
        Try
            bytes = Encoding.UTF8.GetBytes(Left(sDecrKey, 2))
            Dim des As New DESCryptoServiceProvider
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(bytes, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Decrypt2 = Encoding.UTF8.GetString(ms.ToArray)
        Catch ex As Exception
            Decrypt2 = ex.Message
        End Try
    End Function
End Class
