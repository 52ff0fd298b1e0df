' Each BlowfishTransform owns one padded CBC Blowfish cipher, set to encrypt or decrypt with its
' key and IV when it is built, and BlowfishAlgorithm only sets the legal sizes and creates these
' transforms. A caller such as CryptoStream passes the data through TransformBlock any number of
' times and then calls TransformFinalBlock once. The cipher keeps the CBC chain and any unfinished
' block between those calls, so the calls must follow that order and a transform serves one
' message only.
Imports System.Security.Cryptography
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Engines
Imports Org.BouncyCastle.Crypto.Modes
Imports Org.BouncyCastle.Crypto.Paddings
Imports Org.BouncyCastle.Crypto.Parameters

''' <summary>
''' Blowfish in CBC mode with PKCS7 padding as a SymmetricAlgorithm, so CryptographyUtils handles it
''' like its other algorithms. .NET has no Blowfish; BouncyCastle's engine does the work.
''' </summary>
Friend Class BlowfishAlgorithm
   Inherits SymmetricAlgorithm

   Public Sub New()
      ' Keys may be 32 to 448 bits in steps of 8, so 4 to 56 bytes.
      LegalKeySizesValue = {New KeySizes(32, 448, 8)}
      ' Blowfish has a fixed 64-bit block, so CBC needs an IV of 8 bytes.
      LegalBlockSizesValue = {New KeySizes(64, 64, 0)}
      BlockSizeValue = 64
      ' 128 bits matches the 16-byte key that GenerateKey makes.
      KeySizeValue = 128
   End Sub

   Public Overrides Function CreateEncryptor(ByVal rgbKey As Byte(), ByVal rgbIV As Byte()) As ICryptoTransform
      Return New BlowfishTransform(True, rgbKey, rgbIV)
   End Function

   Public Overrides Function CreateDecryptor(ByVal rgbKey As Byte(), ByVal rgbIV As Byte()) As ICryptoTransform
      Return New BlowfishTransform(False, rgbKey, rgbIV)
   End Function

   Public Overrides Sub GenerateKey()
      ' A VB upper bound of 15 gives 16 bytes, which is 128 bits.
      KeyValue = New Byte(15) {}
      RandomNumberGenerator.Create().GetBytes(KeyValue)
   End Sub

   Public Overrides Sub GenerateIV()
      ' 8 bytes, one block, the IV length CBC requires.
      IVValue = New Byte(7) {}
      RandomNumberGenerator.Create().GetBytes(IVValue)
   End Sub

   Private Class BlowfishTransform
      Implements ICryptoTransform

      ''' <summary>
      ''' The cipher is per transform and holds state from earlier calls, which is why
      ''' CanReuseTransform is False.
      ''' </summary>
      Private ReadOnly _cipher As New PaddedBufferedBlockCipher(New CbcBlockCipher(New BlowfishEngine()), New Pkcs7Padding())

      Public Sub New(ByVal forEncryption As Boolean, ByVal key As Byte(), ByVal iv As Byte())
         _cipher.Init(forEncryption, New ParametersWithIV(New KeyParameter(key), iv))
      End Sub

      Public ReadOnly Property InputBlockSize As Integer = 8 Implements ICryptoTransform.InputBlockSize
      Public ReadOnly Property OutputBlockSize As Integer = 8 Implements ICryptoTransform.OutputBlockSize
      Public ReadOnly Property CanTransformMultipleBlocks As Boolean = True Implements ICryptoTransform.CanTransformMultipleBlocks
      Public ReadOnly Property CanReuseTransform As Boolean = False Implements ICryptoTransform.CanReuseTransform

      Public Function TransformBlock(ByVal inputBuffer As Byte(), ByVal inputOffset As Integer, ByVal inputCount As Integer, ByVal outputBuffer As Byte(), ByVal outputOffset As Integer) As Integer Implements ICryptoTransform.TransformBlock
         ' Returns the bytes written, which can be fewer than inputCount because the buffered
         ' cipher holds back a trailing part block, and the last block when decrypting so DoFinal
         ' can strip the padding.
         Return _cipher.ProcessBytes(inputBuffer, inputOffset, inputCount, outputBuffer, outputOffset)
      End Function

      Public Function TransformFinalBlock(ByVal inputBuffer As Byte(), ByVal inputOffset As Integer, ByVal inputCount As Integer) As Byte() Implements ICryptoTransform.TransformFinalBlock
         Try
            ' Flushes the held-back bytes with padding: encrypting 13 bytes in total gives 16.
            ' When decrypting, bad padding raises InvalidCipherTextException.
            Return _cipher.DoFinal(inputBuffer, inputOffset, inputCount)
         Catch ex As InvalidCipherTextException
            ' Rethrown as the .NET exception type, so callers catch it as they would for the other
            ' algorithms.
            Throw New CryptographicException(ex.Message, ex)
         End Try
      End Function

      Public Sub Dispose() Implements IDisposable.Dispose
      End Sub
   End Class

End Class
