Imports System
Imports System.Collections.Generic
Imports System.Text

Namespace AuthDeviceControl.BasicType
    Public Class CCardInfo_Ssfc
        Inherits CCardInfo

        ''' <summary>
        ''' contructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.ID = "Ssfc"
            MyBase.Name = "Ssfc"

            MyBase.CardTypeInfo = New CCardTypeInfo()
            MyBase.CardTypeInfo.CardType = CCardTypeInfo.ECardType.Ssfc
            MyBase.CardTypeInfo.DisplayCardName = My.Resources.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_Ssfc

            ' This length counts the source passed to ConvertCardID. The converted id is 32
            ' characters longer.
            MyBase.MaxLength = 272
            MyBase.RequrePadding = False
            MyBase.PaddingData = "FF"

        End Sub

        ''' <summary>
        ''' convert the data to card id
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ConvertCardID(ByVal source As String) As String
            ' source must have at least 60 characters or Substring throws. The result is
            ' characters 32 to 59 of source, then "FFFF", then the whole source, so a
            ' 272-character source gives 304 characters.
            Dim cardIDA As String = source.Substring(32, 28)
            cardIDA = cardIDA + ((&HFF).ToString("X2") & (&HFF).ToString("X2"))
            Dim cardIDB As String = cardIDA + source

            Return cardIDB
        End Function

        ''' <summary>
        ''' check if two card id matches
        ''' </summary>
        ''' <param name="cardId1"></param>
        ''' <param name="cardId2"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function IsMatch(ByVal cardId1 As String, ByVal cardId2 As String) As Boolean
            If cardId1 Is Nothing OrElse cardId2 Is Nothing Then
                Return False
            End If

            Return cardId1.Equals(cardId2)
        End Function

        ''' <summary>
        ''' convert the data to ssfc
        ''' </summary>
        ''' <param name="ssfc">data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function AnalyzeConfig(ByVal ssfc As Byte()) As Dictionary(Of String, String)
            ' ssfc must hold at least 123 bytes, since the highest index read is 122; otherwise
            ' IndexOutOfRangeException. Array indexes 0 to 3 and 14 are not read.
            Dim result As Dictionary(Of String, String) = New Dictionary(Of String, String)

            ' NOTE: Address begin with 1

            ' Room Data (bytes 4 - 5)
            result("ROOM") = getIntValue(ssfc(4), ssfc(5))
            ' Floor Data (bytes 6 - 7)
            result("FLOOR") = getIntValue(ssfc(6), ssfc(7))
            ' Building Data (bytes 8 - 9)
            result("BUILDING") = getIntValue(ssfc(8), ssfc(9))
            ' Area Data (bytes 10 - 11)
            result("AREA") = getIntValue(ssfc(10), ssfc(11))
            ' Security level Data (bytes 12 - 13)
            result("SECURITYLEVEL") = getIntValue(ssfc(12), ssfc(13))
            ' LOCAL_NETWORK Code 1 (bytes 15 - 24)
            result("CODE01") = getHexStr(ssfc, 15, 10)
            ' LOCAL_NETWORK Code 2 (bytes 25 - 34)
            result("CODE02") = getHexStr(ssfc, 25, 10)
            ' LOCAL_NETWORK Code 3 (bytes 35 - 44)
            result("CODE03") = getHexStr(ssfc, 35, 10)
            ' LOCAL_NETWORK Code 4 (bytes 45 - 54)
            result("CODE04") = getHexStr(ssfc, 45, 10)
            ' LOCAL_NETWORK Code 5 (bytes 55 - 64)
            result("CODE05") = getHexStr(ssfc, 55, 10)
            ' LOCAL_NETWORK Code 6 (bytes 65 - 74)
            result("CODE06") = getHexStr(ssfc, 65, 10)
            ' LOCAL_NETWORK Code 7 (bytes 75 - 84)
            result("CODE07") = getHexStr(ssfc, 75, 10)
            ' LOCAL_NETWORK Code 8 (bytes 85 - 94)
            result("CODE08") = getHexStr(ssfc, 85, 10)
            ' LOCAL_NETWORK Code 9 (bytes 95 - 104)
            result("CODE09") = getHexStr(ssfc, 95, 10)
            ' LOCAL_NETWORK Code 10 (bytes 105 - 114)
            result("CODE10") = getHexStr(ssfc, 105, 10)
            ' Company Data (bytes 115 - 122)
            result("COMPANY") = getCOMPANY(ssfc, 115, 8)


            Return result
        End Function

        ''' <summary>
        ''' concatenate two ascii code into integer value.
        ''' </summary>
        ''' <param name="v1">high  value</param>
        ''' <param name="v2">low value</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function getIntValue(ByVal v1 As Byte, ByVal v2 As Byte) As String
            Try
                ' Example: (1, 2) gives "18", and (255, 255) gives "4335". Byte times an Integer
                ' literal is computed as Integer.
                Dim i As Integer = v1 * 16 + v2
                Return Convert.ToString(i)
            Catch ex As Exception
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' join the hext string with ""
        ''' </summary>
        ''' <param name="ssfc"></param>
        ''' <param name="start"></param>
        ''' <param name="len"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function getHexStr(ByVal ssfc As Byte(), ByVal start As Integer, ByVal len As Integer) As String
            Dim result As String = ""

            ' Reads len bytes starting at start, two uppercase hex digits each, so the 10-byte
            ' codes give 20 characters.
            For i As Integer = start To start + (len - 1)
                result += ssfc(i).ToString("X2")
            Next

            Return result
        End Function

        ''' <summary>
        ''' get the company name.
        ''' </summary>
        ''' <param name="ssfc">the data</param>
        ''' <param name="start">the begin index</param>
        ''' <param name="len">the byte count of the company code.</param>
        ''' <returns>the company name, if the index is FF then skip  </returns>
        ''' <remarks></remarks>
        Private Shared Function getCOMPANY(ByVal ssfc As Byte(), ByVal start As Integer, ByVal len As Integer) As String
            Dim result As String = String.Empty
            Dim tmp As String = String.Empty


            For i As Integer = start To start + (len - 1)
                ' FF bytes are dropped anywhere in the range, not only at the end. If all 8 are
                ' FF, the result is empty. Under ASCIIEncoding, bytes above &H7F decode to "?".
                If ssfc(i) <> &HFF Then
                    tmp = System.Text.Encoding.ASCII.GetString(ssfc, i, 1)
                    result = result + tmp
                End If
            Next

            Return result

        End Function

        ''' <summary>
        ''' convert current data to ascii
        ''' </summary>
        ''' <param name="ssfc">the data</param>
        ''' <param name="start">the start index</param>
        ''' <param name="len">the data lenght</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function getAsc(ByVal ssfc As Byte(), ByVal start As Integer, ByVal len As Integer) As String

            Return System.Text.Encoding.ASCII.GetString(ssfc, start, len)
        End Function


    End Class
End Namespace
