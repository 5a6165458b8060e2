Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Xml

''' <summary>
''' Класс шифрования
''' </summary>
''' <remarks>Находится в разработке.</remarks>
Public Class Crypt
    ''' <summary>
    ''' Decrypts one 32-byte block made by SecurePass16 with the same IniVector. The Rijndael block
    ''' size is set to 256 bits so that the whole input is a single block.
    ''' </summary>
    Friend Shared Function UnSecurePass16(ByVal SecureBytes() As Byte, ByVal IniVector As String) As String
        Dim Rijndael As RijndaelManaged

        If SecureBytes.Length <> 32 Then Throw New Exception("Неверный размер зашифрованных данных.")
        Rijndael = Security.Cryptography.Rijndael.Create
        Rijndael.BlockSize = SecureBytes.Length * 8

        Return UnSecure(Rijndael, SecureBytes, IniVector, Rijndael.BlockSize)
    End Function
    Friend Shared Function UnSecurePass16(ByVal SecureBytes() As Byte) As String
        Dim Rijndael As RijndaelManaged

        If SecureBytes.Length <> 32 Then Throw New Exception("Неверный размер зашифрованных данных.")
        Rijndael = Security.Cryptography.Rijndael.Create
        Rijndael.BlockSize = SecureBytes.Length * 8

        Return UnSecure(Rijndael, SecureBytes, My.Application.Info.AssemblyName & My.Application.Info.Copyright, Rijndael.BlockSize)
    End Function
    ''' <summary>
    ''' Builds the key and IV from GetKey(IniVector), decrypts one block into PassBytes and decodes
    ''' it back to a UTF-16 string. The BlockSize argument is not read; all sizes come from Rijndael
    ''' itself.
    ''' </summary>
    Private Shared Function UnSecure(ByVal Rijndael As RijndaelManaged, ByVal SecureBytes() As Byte, ByVal IniVector As String, ByVal BlockSize As Integer) As String

        Dim DEcryptor As ICryptoTransform
        ' With a 256-bit block, IVbytes and PassBytes are 32 bytes each. KeyBytes uses the largest
        ' legal key size, 256 bits, so it is also 32 bytes.
        Dim IVbytes(Rijndael.BlockSize / 8 - 1) As Byte
        Dim PassBytes(Rijndael.BlockSize / 8 - 1) As Byte
        Dim KeyBytes(Rijndael.LegalKeySizes(0).MaxSize / 8 - 1) As Byte
        Dim TmpBytes() As Byte = GetKey(IniVector)
        Dim i As Integer
        Dim tChars() As Char
        Dim Unicode As UnicodeEncoding
        Dim Sm As String

        ' Derived bytes are copied up to the shorter of the two lengths. If GetKey returns fewer
        ' bytes, the rest of the IV and key stays zero.
        For i = 0 To Math.Min(UBound(IVbytes), UBound(TmpBytes))
            IVbytes(i) = TmpBytes(i)
        Next

        For i = 0 To Math.Min(UBound(KeyBytes), UBound(TmpBytes))
            KeyBytes(i) = TmpBytes(i)
        Next

        DEcryptor = Rijndael.CreateDecryptor(KeyBytes, IVbytes)
        DEcryptor.TransformBlock(SecureBytes, 0, SecureBytes.Length, PassBytes, 0)

        ' TransformBlock returns the number of bytes written, and a count of zero is treated as
        ' failure.
        If DEcryptor.TransformBlock(SecureBytes, 0, SecureBytes.Length, PassBytes, 0) = 0 Then Throw New Exception("Дешифрование не выполнено.")

        Unicode = New UnicodeEncoding
        ' The 32 bytes decode to 16 UTF-16 characters. The zero padding added by Secure becomes
        ' Chr(0) characters, which Trim removes from both ends.
        Sm = Unicode.GetString(PassBytes)
        tChars = {Microsoft.VisualBasic.Chr(0)}

        Return Sm.Trim(tChars)

    End Function
    ''' <summary>
    ''' Encrypts a password of at most 16 characters into one 32-byte block, using a key and IV
    ''' derived from IniVector.
    ''' </summary>
    Friend Shared Function SecurePass16(ByVal Pass As String, ByVal IniVector As String) As Byte()
        Dim Rijndael As RijndaelManaged

        Rijndael = Security.Cryptography.Rijndael.Create
        Rijndael.BlockSize = 256
        Return Secure(Rijndael, Pass, IniVector, Rijndael.BlockSize)
    End Function
    Friend Shared Function SecurePass16(ByVal Pass As String) As Byte()
        Dim Rijndael As RijndaelManaged

        Rijndael = Security.Cryptography.Rijndael.Create()
        Rijndael.BlockSize = 256
        Return Secure(Rijndael, Pass, My.Application.Info.AssemblyName & My.Application.Info.Copyright, Rijndael.BlockSize)
    End Function
    Private Shared Function Secure(ByVal Rijndael As RijndaelManaged, ByVal Pass As String, ByVal IniVector As String, ByVal BlockSize As Integer) As Byte()
        Dim IVbytes(Rijndael.BlockSize / 8 - 1) As Byte
        Dim PassBytes(Rijndael.BlockSize / 8 - 1) As Byte
        Dim EnCryptedBytes(Rijndael.BlockSize / 8 - 1) As Byte
        Dim KeyBytes(Rijndael.LegalKeySizes(0).MaxSize / 8 - 1) As Byte
        Dim TmpBytes() As Byte
        Dim EnCryptor As ICryptoTransform
        Dim i As Integer
        Dim Unicode As UnicodeEncoding

        ' This check compares the character count with 32. UTF-16 doubles the size, so the byte
        ' check below is what limits passwords to 16 characters.
        If Pass.Length > Rijndael.BlockSize / 8 Then Throw New Exception("Максимальная длина пароля " & CInt(Rijndael.BlockSize / 8).ToString & " символов.")

        TmpBytes = GetKey(IniVector)

        '1byte = 8 bit

        For i = 0 To Math.Min(UBound(IVbytes), UBound(TmpBytes))
            IVbytes(i) = TmpBytes(i)
        Next

        For i = 0 To Math.Min(UBound(KeyBytes), UBound(TmpBytes))
            KeyBytes(i) = TmpBytes(i)
        Next

        Unicode = New UnicodeEncoding
        TmpBytes = Unicode.GetBytes(Pass)

        If TmpBytes.Length > PassBytes.Length Then Throw New Exception("Слишком длинный пароль для заданного размера блока.")

        ' A shorter password is right-padded with zero bytes up to the full 32-byte block, because
        ' TransformBlock is given a whole block.
        For i = 0 To Math.Min(UBound(PassBytes), UBound(TmpBytes))
            PassBytes(i) = TmpBytes(i)
        Next

        EnCryptor = Rijndael.CreateEncryptor(KeyBytes, IVbytes)

        If EnCryptor.TransformBlock(PassBytes, 0, PassBytes.Length, EnCryptedBytes, 0) = 0 Then Throw New Exception("Шифрование не выполнено.")

        Return EnCryptedBytes
    End Function
    ''' <summary>
    ''' Turns InitString, with its spaces removed, into key bytes. Its ASCII bytes are written as
    ''' Base64 into a zero-filled 1001-byte buffer. The nonzero bytes are then read from last to
    ''' first, their decimal values are joined as text, and that digit string is cut into two-digit
    ''' numbers.
    ''' </summary>
    Private Shared Function GetKey(ByVal InitString As String) As Byte()
        Dim Mb(1000) As Byte
        Dim Ascii As New ASCIIEncoding
        Dim InitBytes As Byte() = Ascii.GetBytes(InitString.Replace(" ", ""))
        Dim KeyByteInt() As Byte
        Dim KeyString As String
        Dim sb2 As New System.Text.StringBuilder
        Dim Ms As New MemoryStream(Mb)
        Dim M As New Xml.XmlTextWriter(Ms, System.Text.Encoding.ASCII)
        Dim i As Integer

        M.WriteBase64(InitBytes, 0, InitBytes.Length)

        M.Close()
        Ms.Close()

        ' Zero bytes are skipped, so only the written Base64 characters contribute, and their
        ' order is reversed.
        For i = UBound(Mb) To 0 Step -1
            If Mb(i) <> 0 Then sb2.Append(Mb(i))
        Next

        KeyString = sb2.ToString
        ' For "10897" (length 5), (5-1)/2 = 2, which gives the bytes 10 and 89. CInt rounds half
        ' to even, so a length of 6 also gives 2 bytes and its last two digits go unused.
        ReDim KeyByteInt(CInt((KeyString.Length - 1) / 2) - 1)

        For i = 0 To UBound(KeyByteInt)
            ' Each two-digit piece is between 0 and 99, so CByte cannot overflow.
            KeyByteInt(i) = CByte(CInt(KeyString.Substring(i * 2, 2)))
        Next

        Return KeyByteInt
    End Function
End Class
