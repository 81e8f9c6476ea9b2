Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Seculity
    '+--------------------------------------------------------------------------------------
    ' Class Name: CryptoAES
    ' Function:Encrypt,Decrypt string
    ' Create Date: 2006-9- 
    ' Modify Date: Feb/4/2013
    '+--------------------------------------------------------------------------------------
    Public Class CryptoAES

        Public Const IV As String = "ABCDEFGH12345678"

        '****************************************************************************
        '    Function: EncryptString
        '    Param:
        '        in: strKey as String -key string
        '        in: strData as String -to encrypt string
        '    Return:
        '        out: encrypted string
        '    Memo: 
        '---------------------------------------------------------------------------
        '    History    : [Initial]     
        '                 [  Add  ] 2006-9
        '****************************************************************************

        Public Shared Function EncryptString(ByVal strData As String, ByVal strKey As String) As String

            Try
                Dim inBuf() As Byte 'Storing plain text (stream of byte)
                inBuf = Encoding.UTF8.GetBytes(strData)

                Return Convert.ToBase64String(EncryptByte(inBuf, strKey))
            Catch ex As Exception
                Return ""
            End Try

        End Function

        '****************************************************************************
        '    Function: EncryptByte
        '    Param:
        '        in: bytData as Byte() 
        '        in: strKey As String
        '    Return:
        '        out: Byte()
        '    Memo: 
        '---------------------------------------------------------------------------
        '    History    : [Initial]     
        '                 [  Add  ] 2006-9
        '****************************************************************************
        Public Shared Function EncryptByte(ByVal bytData() As Byte, ByVal strKey As String) As Byte()

            Dim bytEncData As Byte()

            Dim abKey() As Byte
            Dim abIV() As Byte

            abKey = ASCIIEncoding.ASCII.GetBytes(strKey)
            abIV = ASCIIEncoding.ASCII.GetBytes(IV)

            Dim mAes As SymmetricAlgorithm = New RijndaelManaged

            ResizeKey(abKey, mAes.Key.Length)
            ResizeKey(abIV, mAes.IV.Length)

            Dim objMemeoryStream As New MemoryStream
            'Set encript object 
            Dim objCS As New CryptoStream(objMemeoryStream, mAes.CreateEncryptor(abKey, abIV), CryptoStreamMode.Write)

            ' Write the encrypted byte to the memory stream.  
            objCS.Write(bytData, 0, bytData.Length)
            objCS.FlushFinalBlock()
            bytEncData = objMemeoryStream.ToArray

            ' Close the memory stream const and  the cryptostream.  
            objCS.Close()
            objMemeoryStream.Close()

            Return bytEncData
        End Function

        '****************************************************************************
        '    Function: DecryptString
        '    Param:
        '        in: strData as String 
        '        in: strKey As String
        '    Return:
        '        out: decrytped string
        '    Memo: 
        '---------------------------------------------------------------------------
        '    History    : [Initial]     
        '                 [  Add  ] 2006-9
        '****************************************************************************
        Public Shared Function DecryptString(ByVal strData As String, ByVal strKey As String) As String

            Try
                Dim outBuf() As Byte
                outBuf = Convert.FromBase64String(strData)
                Return DecryptByte(outBuf, strKey)
            Catch ex As Exception
                Return ""
            End Try
        End Function

        '****************************************************************************
        '    Function: DecryptByte
        '    Param:
        '        in: bytData as Byte() 
        '        in: strKey As String
        '    Return:
        '        out: decrypted string
        '    Memo: 
        '---------------------------------------------------------------------------
        '    History    : [Initial]     
        '                 [  Add  ] 2006-9
        '****************************************************************************
        Public Shared Function DecryptByte(ByVal bytData() As Byte, ByVal strKey As String) As String

            Try
                Dim abIV() As Byte
                Dim abKey() As Byte

                abIV = ASCIIEncoding.ASCII.GetBytes(IV)
                abKey = ASCIIEncoding.ASCII.GetBytes(strKey)

                Dim mAes As SymmetricAlgorithm = New RijndaelManaged
                Dim objMemeoryStream As MemoryStream
                Dim objCS As CryptoStream


                ResizeKey(abKey, mAes.Key.Length)
                ResizeKey(abIV, mAes.IV.Length)

                'Set decript object 
                objMemeoryStream = New MemoryStream(bytData)
                objCS = New CryptoStream(objMemeoryStream, mAes.CreateDecryptor(abKey, abIV), CryptoStreamMode.Read)
                Dim objSR As New StreamReader(objCS, Encoding.UTF8)

                Dim strDecryptString As String = objSR.ReadToEnd

                objSR.Close()
                objCS.Close()
                objMemeoryStream.Close()

                Return strDecryptString
            Catch ex As Exception
                Return ""
            End Try
        End Function

        Private Shared Sub ResizeKey(ByRef bytSourceArray() As Byte, ByVal intKeySize As Integer)
            ReDim Preserve bytSourceArray(intKeySize - 1)

        End Sub

    End Class
End Namespace
