Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
''' <summary>
''' Encrypts strings to Base64 text and back with Rijndael in CBC mode, using a key derived from the
''' pass phrase and salt that the constructor stores in fields. Encrypt and Decrypt rebuild the same
''' key and IV from those fields on each call, so text encrypted by one instance decrypts with any
''' other instance holding the same settings.
''' </summary>
Public Class C_Crypto

   Private passPhrase As String
   Private saltValue As String
   Private hashAlgorithm As String
   Private passwordIterations As Integer
   Private initVector As String
   Private keySize As Integer

   Public Sub New()

      Me.passPhrase = "YOUR_PASS_PHRASE"

      Me.saltValue = "YOUR_SALT_VALUE"

      Me.hashAlgorithm = "SHA1"                         ' can be "MD5"
      Me.passwordIterations = 5                         ' can be any number
      Me.initVector = "YOUR_16_BYTE_IV_"                ' must be 16 bytes
      Me.keySize = 256                                  ' can be 192 or 128

   End Sub

   Public Function Encrypt(ByVal plainText As String) As String


      Dim initVectorBytes As Byte()
      initVectorBytes = Encoding.ASCII.GetBytes(Me.initVector)

      Dim saltValueBytes As Byte()
      saltValueBytes = Encoding.ASCII.GetBytes(Me.saltValue)

      Dim plainTextBytes As Byte()
      plainTextBytes = Encoding.UTF8.GetBytes(plainText)

      ' A fresh PasswordDeriveBytes is created per call because GetBytes continues from where it
      ' last stopped; reusing one instance would derive a different key.
      Dim password As New PasswordDeriveBytes(Me.passPhrase, saltValueBytes, Me.hashAlgorithm, Me.passwordIterations)

      Dim keyBytes As Byte()
      ' 256 bits divided by 8 gives a 32-byte key.
      keyBytes = password.GetBytes(CInt(Me.keySize / 8))

      Dim symmetricKey As New RijndaelManaged()
      symmetricKey.Mode = CipherMode.CBC

      Dim encryptor As ICryptoTransform
      encryptor = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

      Dim memoryStream As MemoryStream
      Dim cryptoStream As CryptoStream
      Dim cipherTextBytes As Byte()

      memoryStream = New MemoryStream()
      cryptoStream = New CryptoStream(memoryStream, _
        encryptor, _
      CryptoStreamMode.Write)
      cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
      ' FlushFinalBlock writes the padded last block; with the default padding, 5 plaintext bytes
      ' become 16 cipher bytes, which Base64 turns into 24 characters.
      cryptoStream.FlushFinalBlock()

      cipherTextBytes = memoryStream.ToArray()

      memoryStream.Close()
      cryptoStream.Close()

      Dim cipherText As String
      cipherText = Convert.ToBase64String(cipherTextBytes)

      Return cipherText

   End Function

   Public Function Decrypt(ByVal cipherText As String) As String


      Dim initVectorBytes As Byte()
      initVectorBytes = Encoding.ASCII.GetBytes(Me.initVector)

      Dim saltValueBytes As Byte()
      saltValueBytes = Encoding.ASCII.GetBytes(Me.saltValue)

      Dim cipherTextBytes As Byte()
      cipherTextBytes = Convert.FromBase64String(cipherText)

      Dim password As PasswordDeriveBytes
      password = New PasswordDeriveBytes(Me.passPhrase, saltValueBytes, Me.hashAlgorithm, Me.passwordIterations)

      Dim keyBytes As Byte()
      keyBytes = password.GetBytes(CInt((Me.keySize / 8)))

      Dim symmetricKey As New RijndaelManaged()

      symmetricKey.Mode = CipherMode.CBC

      Dim decryptor As ICryptoTransform
      decryptor = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

      Dim memoryStream As MemoryStream
      Dim cryptoStream As CryptoStream

      memoryStream = New MemoryStream(cipherTextBytes)
      cryptoStream = New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)

      Dim plainTextBytes As Byte()
      ' Decrypted text is never longer than the ciphertext, so a buffer of the cipher length is
      ' enough; the padding is stripped during the read.
      ReDim plainTextBytes(cipherTextBytes.Length - 1)

      Dim decryptedByteCount As Integer
      decryptedByteCount = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)

      memoryStream.Close()
      cryptoStream.Close()

      Dim plainText As String
      ' Only the bytes actually read are decoded, which drops the unused tail of the buffer.
      plainText = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

      Return plainText

   End Function


End Class
