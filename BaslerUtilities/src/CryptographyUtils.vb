Imports System
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Utility class tho assist with encrypting and decrypting data.
''' Note:  This class implements IDisposable, but you do not need
''' to call the Dispose() method when you are finished, since each
''' method that accesses the cryptographic object auto-disposes it.
''' Calling Dispose() only disposes the cryptographic object if it
''' is still allocated.
''' </summary>
Public NotInheritable Class CryptographyUtils : Implements IDisposable

#Region "Enumerations"

   Public Enum EncryptionType
      DES
      RC2
      Rijndael
      TripleDES
      Blowfish
   End Enum

#End Region

#Region "Members"

   Private _crypto As SymmetricAlgorithm

#End Region

#Region "Constructors"

   ''' <summary>
   ''' Initializes a new instance of the CryptographyUtils class.
   ''' </summary>
   ''' <param name="type">The type of encryption to use.</param>
   ''' <param name="key">The key to use for encrypting and decrypting.</param>
   ''' <param name="iv">The initialization vector to use for encrypting and decrypting.</param>
   ''' <remarks>
   ''' The key is the data that is used to encrypt information.  Only someone with the
   ''' exact pattern in the key will be able to decrypt data encrypted with the key.
   ''' <p />
   ''' <paramref name="key"/> must be in ASCII format.
   ''' <p />
   ''' Not all encryption routines require an initialization vector, in which case you
   ''' may pass an empty string.
   ''' </remarks>
   Public Sub New(ByVal type As EncryptionType, ByVal key As String, ByVal iv As String)
      Select Case type
         Case EncryptionType.DES
            _crypto = New DESCryptoServiceProvider()
         Case EncryptionType.RC2
            _crypto = New RC2CryptoServiceProvider()
         Case EncryptionType.Rijndael
            _crypto = New RijndaelManaged()
         Case EncryptionType.TripleDES
            _crypto = New TripleDESCryptoServiceProvider()
         Case EncryptionType.Blowfish
            _crypto = New BlowfishAlgorithm()
      End Select

      Dim keyBytes As Byte() = BinaryUtils.AsciiToByteArray(key)
      ValidateByteLength(keyBytes, _crypto.LegalKeySizes(0).MinSize \ 8, _crypto.LegalKeySizes(0).MaxSize \ 8)
      Dim keyStep As Integer = _crypto.LegalKeySizes(0).SkipSize \ 8
      If keyStep > 0 Then
         Dim keyRemainder As Integer = (keyBytes.Length - _crypto.LegalKeySizes(0).MinSize \ 8) Mod keyStep
         If keyRemainder <> 0 Then
            ValidateByteLength(keyBytes, keyBytes.Length + keyStep - keyRemainder, _crypto.LegalKeySizes(0).MaxSize \ 8)
         End If
      End If
      _crypto.Key = keyBytes

      Dim ivBytes As Byte() = BinaryUtils.AsciiToByteArray(iv)
      ValidateByteLength(ivBytes, _crypto.BlockSize \ 8, _crypto.BlockSize \ 8)
      _crypto.IV = ivBytes
   End Sub

#End Region

#Region "Public Methods"

   ''' <summary>
   ''' Encrypts a string using the specified encryption algorithm.
   ''' </summary>
   ''' <param name="data">The string to be encrypted.</param>
   ''' <returns>The encrypted data in BASE64 format.</returns>
   Public Function Encrypt(ByVal data As String) As String
      Dim stream As New MemoryStream()
      Dim encryptStream As New CryptoStream(stream, _crypto.CreateEncryptor(), CryptoStreamMode.Write)
      Dim byteData As Byte() = BinaryUtils.AsciiToByteArray(data)
      encryptStream.Write(byteData, 0, byteData.Length)
      encryptStream.Close()
      stream.Close()
      Return Convert.ToBase64String(stream.ToArray)
   End Function

   ''' <summary>
   ''' Decrypts a base64 string using the specified encryption algorithm.
   ''' </summary>
   ''' <param name="encryptedData">The encrypted data in BASE64 format to be decrypted.</param>
   ''' <returns>The decrypted data as an ASCII string.</returns>
   ''' <remarks>
   ''' If the <paramref name="encryptedData"/> is not encrypted the same way
   ''' as the the way that it is being decrypted, a CryptographicException
   ''' is thrown.
   ''' </remarks>
   Public Function Decrypt(ByVal encryptedData As String) As String
      Dim byteData As Byte() = Convert.FromBase64String(encryptedData)
      Dim stream As New MemoryStream(byteData, 0, byteData.Length)
      Dim decryptStream As New CryptoStream(stream, _crypto.CreateDecryptor(), CryptoStreamMode.Read)
      Dim reader As StreamReader = Nothing
      Dim decryptedData As String = String.Empty
      Try
         reader = New StreamReader(decryptStream)
         decryptedData = reader.ReadToEnd()
      Catch ex As CryptographicException
         Throw New CryptographicException(MLString.ml_string(33, "Unable to decrypt data. The provided key may be invalid."), ex)
      Finally
         decryptStream.Close()
         reader.Close()
      End Try
      Return decryptedData
   End Function

   ''' <summary>
   ''' Encrypts the specified data.
   ''' </summary>
   ''' <param name="data">The data to be encrypted.</param>
   ''' <returns>The encrypted data.</returns>
   Public Function Encrypt(ByVal data As Byte()) As Byte()

      Using stream As New MemoryStream()
         Using encryptStream As New CryptoStream(stream, _crypto.CreateEncryptor(), CryptoStreamMode.Write)
            encryptStream.Write(data, 0, data.Length)
            encryptStream.FlushFinalBlock()
            stream.Position = 0
            Return stream.ToArray()
         End Using
      End Using

   End Function

   ''' <summary>
   ''' Decrypts the specified data.
   ''' </summary>
   ''' <param name="data">The data to be decrypted.</param>
   ''' <returns>The decrypted data.</returns>
   Public Function Decrypt(ByVal data As Byte()) As Byte()
      Using stream As New MemoryStream(data)
         Using decryptStream As New CryptoStream(stream, _crypto.CreateDecryptor(), CryptoStreamMode.Read)
            Using resultStream As New MemoryStream()
               Dim byteData(1023) As Byte
               Dim bytesRead As Integer = decryptStream.Read(byteData, 0, byteData.Length)
               While bytesRead > 0
                  resultStream.Write(byteData, 0, bytesRead)
                  bytesRead = decryptStream.Read(byteData, 0, byteData.Length)
               End While
               resultStream.Position = 0
               Return resultStream.ToArray()
            End Using
         End Using
      End Using
   End Function

#End Region

#Region "Private Methods"

   ''' <summary>
   ''' Validates byte data to make sure the length is within the spacified range.
   ''' </summary>
   ''' <param name="data">The data to validate.</param>
   ''' <param name="minBytes">The minimum number of bytes the data should contain.</param>
   ''' <param name="maxBytes">The maximum number of bytes the data should contain.</param>
   ''' <remarks>If the length of <paramref name="data"/> is outside the min and max, then adjust it so it is within the range.</remarks>
   Private Shared Sub ValidateByteLength(ByRef data As Byte(), ByVal minBytes As Integer, ByVal maxBytes As Integer)
      If data.Length < minBytes Then
         Dim newData(minBytes - 1) As Byte
         Array.Copy(data, newData, data.Length)
         data = newData
      End If
      If data.Length > maxBytes Then
         Dim newData(maxBytes - 1) As Byte
         Array.Copy(data, newData, newData.Length)
         data = newData
      End If
   End Sub

#End Region

#Region "IDisposable Implementation"

#Region "Protected Methods"

   Private disposedValue As Boolean = False        ' To detect redundant calls

   ' IDisposable
   Private Overloads Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposedValue Then
         If disposing Then
            If _crypto IsNot Nothing Then
               _crypto.Dispose()
               _crypto = Nothing
            End If
         End If
      End If
      Me.disposedValue = True
   End Sub

#End Region

#Region "IDisposable"

   ''' <summary>
   ''' Disposes this instance of the CryptographyUtils class.
   ''' </summary>
   ''' <remarks>This instance can no longer be used after it has been disposed.</remarks>
   Public Overloads Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
      Dispose(True)
   End Sub

#End Region

#End Region

End Class
