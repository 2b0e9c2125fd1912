Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Net.Security
Imports Microsoft.VisualBasic
Imports System.Deployment.Application
Imports Microsoft.Office.Interop


Module SpecialBilling



    Public Function GetSpecialBillQtyByCF(ByRef pCustomerRet As Object,
                                          Optional ByRef pOutQty As Decimal = -4,
                                          Optional ByRef pOutReason As String = "") As Boolean
        GetSpecialBillQtyByCF = False

        Dim tstr As String
        Dim found As Boolean = False
        Dim foundname As String = ""
        Dim foundvalue As String = ""

        pOutReason = ""
        retB = 0
        pOutQty = -3
        Try
            tstr = "Get Special Bill Qty By CF entered "

            fnDebug(tstr, 5)


            If thisPV < 7 Then
                pOutReason = "Not in this level "
                GoTo ExitFunction
            End If

            Dim i As Integer = 0

            FormMain.cboCFCustSpecialQty.Text = Trim(FormMain.cboCFCustSpecialQty.Text)
            If (FormMain.cboCFCustSpecialQty.Text = "") Then
                pOutReason = "CF blank"
                GoTo ExitFunction
            End If

            If Not QBCommonBoth.DoingQBOE Then
                '----- Get the customer's custom fields --------------------------------------------
                Dim rPCustomerRet As Interop.QBFC16.ICustomerRet = CType(pCustomerRet, Interop.QBFC16.ICustomerRet)
                If rPCustomerRet.DataExtRetList Is Nothing Then
                    pOutReason = "Customer has no Custom Fields"
                    GoTo ExitFunction
                End If

                For i = 0 To rPCustomerRet.DataExtRetList.Count - 1     'look through the custom fields
                    foundname = rPCustomerRet.DataExtRetList.GetAt(i).DataExtName.GetValue

                    If foundname = FormMain.cboCFCustSpecialQty.Text Then
                        foundvalue = rPCustomerRet.DataExtRetList.GetAt(i).DataExtValue.GetValue

                        If Not Decimal.TryParse(foundvalue, pOutQty) Then ' Extract the qty
                            pOutReason = "Invalid CF Qty " & FormMain.cboCFCustSpecialQty.Text
                            GoTo ExitFunction
                        End If

                        found = True ' done
                        Exit For
                    End If
                Next i

            End If

        Catch ex As Exception
            pOutReason = "Get Special Bill Qty By CF Err=" & CStr(Err.Number) & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If (ex.StackTrace IsNot Nothing) Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason)
        End Try
ExitFunction:

        tstr = "Get Special Bill Qty By CF Exit " & found & " " & pOutReason & " Out=" & pOutQty & " CF=" & FormMain.cboCFCustSpecialQty.Text
        fnDebug(tstr, 5)

        GetSpecialBillQtyByCF = found
    End Function
End Module

Public NotInheritable Class StringCipher
    ' This constant string is used as the initialization vector (IV).
    ' The IV must be as long as the block size; the default block size is 128 bits,
    ' so this 16 character string gives the 16 bytes needed.
    Private Const initVector As String = "tu89geji340t89u2"

    ' This constant is used to determine the keysize of the encryption algorithm.
    Private Const keysize As Integer = 256

    ' Define the constructor to be private, so no instances can be created.
    Private Sub New()

    End Sub

    'Returns Encrypted Text to be stored ie in INI file or registry (Case Sensitive)
    Public Shared Function Encrypt(ByVal plainText As String, ByVal passPhrase As String) As String

        ' Convert strings into byte arrays.
        ' Let us assume that strings only contain ASCII codes.
        ' If strings include Unicode characters, use Unicode, UTF7, or UTF8
        ' encoding.
        Dim initVectorBytes As Byte()
        initVectorBytes = System.Text.Encoding.UTF8.GetBytes(initVector)

        Dim plainTextBytes As Byte()
        plainTextBytes = System.Text.Encoding.UTF8.GetBytes(plainText)

        ' First, we must create a password, from which the key will be derived.
        ' This password is generated from the specified passphrase without a salt value.
        Dim password As System.Security.Cryptography.PasswordDeriveBytes
        password = New System.Security.Cryptography.PasswordDeriveBytes(passPhrase, Nothing)

        ' Use the password to generate pseudo-random bytes for the encryption
        ' key. Specify the size of the key in bytes (instead of bits).
        Dim keyBytes As Byte()
        keyBytes = password.GetBytes(keysize / 8)

        ' Create uninitialized Rijndael encryption object.
        Dim symmetricKey As System.Security.Cryptography.RijndaelManaged
        symmetricKey = New System.Security.Cryptography.RijndaelManaged()

        ' It is reasonable to set encryption mode to Cipher Block Chaining
        ' (CBC). Use default options for other symmetric key parameters.
        symmetricKey.Mode = System.Security.Cryptography.CipherMode.CBC

        ' Generate encryptor from the existing key bytes and initialization 
        ' vector. Key size will be defined based on the number of the key 
        ' bytes.
        Dim encryptor As System.Security.Cryptography.ICryptoTransform
        encryptor = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

        ' Define memory stream which will be used to hold encrypted data.
        Dim memoryStream As IO.MemoryStream
        memoryStream = New IO.MemoryStream()

        ' Define cryptographic stream which writes the encrypted data to the memory stream.
        Dim cryptoStream As System.Security.Cryptography.CryptoStream
        cryptoStream = New System.Security.Cryptography.CryptoStream(memoryStream, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

        ' Start encrypting.
        cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)

        ' Finish encrypting.
        cryptoStream.FlushFinalBlock()

        ' Convert our encrypted data from a memory stream into a byte array.
        Dim cipherTextBytes As Byte()
        cipherTextBytes = memoryStream.ToArray()

        ' Close both streams.
        memoryStream.Close()
        cryptoStream.Close()
        memoryStream.Dispose()
        cryptoStream.Dispose()

        ' Convert encrypted data into a base64-encoded string.
        Dim cipherText As String
        cipherText = Convert.ToBase64String(cipherTextBytes)

        ' Return encrypted string.
        Encrypt = cipherText
    End Function

    'Returns Decrypted Text (Case Sensitive)
    Public Shared Function Decrypt(ByVal cipherText As String, ByVal passPhrase As String, Optional ByVal pReportErr As Boolean = True, Optional ByRef pOutReason As String = "") As String
        Dim resp As String = ""
        Dim tstr As String
        Try
            tstr = "Decrypt Entered " & cipherText
            fnDebug(tstr)
            If cipherText = "" Then
                pOutReason = "It's empty"
                GoTo ExitFunction
            End If
            ' Convert strings defining encryption key characteristics into byte
            ' arrays. Let us assume that strings only contain ASCII codes.
            ' If strings include Unicode characters, use Unicode, UTF7, or UTF8
            ' encoding.
            Dim initVectorBytes As Byte()
            initVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector)

            ' Convert our ciphertext into a byte array.
            Dim cipherTextBytes As Byte()
            cipherTextBytes = System.Convert.FromBase64String(cipherText)

            ' First, we must create a password, from which the key will be 
            ' derived. This password is generated from the specified 
            ' passphrase without a salt value.
            Dim password As System.Security.Cryptography.PasswordDeriveBytes
            password = New System.Security.Cryptography.PasswordDeriveBytes(passPhrase, Nothing)

            ' Use the password to generate pseudo-random bytes for the encryption
            ' key. Specify the size of the key in bytes (instead of bits).
            Dim keyBytes As Byte()
            keyBytes = password.GetBytes(keysize / 8)

            ' Create uninitialized Rijndael encryption object.
            Dim symmetricKey As System.Security.Cryptography.RijndaelManaged
            symmetricKey = New System.Security.Cryptography.RijndaelManaged()

            ' It is reasonable to set encryption mode to Cipher Block Chaining
            ' (CBC). Use default options for other symmetric key parameters.
            symmetricKey.Mode = System.Security.Cryptography.CipherMode.CBC

            ' Generate decryptor from the existing key bytes and initialization 
            ' vector. Key size will be defined based on the number of the key 
            ' bytes.
            Dim decryptor As System.Security.Cryptography.ICryptoTransform
            decryptor = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

            ' Define memory stream which holds the encrypted data.
            Dim memoryStream As IO.MemoryStream
            memoryStream = New IO.MemoryStream(cipherTextBytes)

            ' Define cryptographic stream which reads and decrypts the data.
            Dim cryptoStream As System.Security.Cryptography.CryptoStream
            cryptoStream = New System.Security.Cryptography.CryptoStream(memoryStream, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)

            ' Since at this point we don't know what the size of decrypted data
            ' will be, allocate the buffer long enough to hold ciphertext;
            ' plaintext is never longer than ciphertext.
            Dim plainTextBytes As Byte()
            ReDim plainTextBytes(cipherTextBytes.Length - 1)

            ' Start decrypting.
            Dim decryptedByteCount As Integer
            decryptedByteCount = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)

            ' Close both streams.
            memoryStream.Close()
            cryptoStream.Close()
            memoryStream.Dispose()
            cryptoStream.Dispose()

            ' Convert decrypted data into a string. 
            ' Let us assume that the original plaintext string was UTF8-encoded.
            resp = System.Text.Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

        Catch ex As Exception
            pOutReason = "Decrypt Err=" & CStr(Err.Number) & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If

            pOutReason = "Security problem - possible non-matching keys " & pOutReason
            If MyTesting Then Stop
            If pReportErr Then
                DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason)
            Else
                fnDebug(pOutReason)
            End If

            resp = ""
        End Try
ExitFunction:
        tstr = "Decrypt Exit Len=" & Len(resp)
        fnDebug(tstr, 9)
        tstr = "Decrypt Exit " & CBool(resp <> "")
        fnDebug(tstr)

        Decrypt = resp

    End Function
End Class
