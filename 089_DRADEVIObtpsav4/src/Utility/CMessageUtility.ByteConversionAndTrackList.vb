' Converts between byte arrays and strings in three forms (upper-case hex pairs, one character per
' byte, and ASCII text) and builds a track collection from XML by handing each Track element to
' SetTrackInfo. The converters keep no state and work only on their argument. SetTrackList parses
' the message once, then fills the caller's collection with one copy per Track element.
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address
Imports System.Text
Imports System.IO
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AuthenticateInformationBase
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility

Partial Public Class CMessageUtility


#Region "Track"



#End Region

#Region "UserAuth"



#End Region


#Region "AbbrSmime"
#End Region

#Region "Program Key SMime"

#End Region




#Region "Abbr"



#End Region

#Region "GroupAbbr"



#End Region

#Region "Program"



#End Region

#Region "DataConvert"

    Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String

        ' 暗号証明書データの変換
        ' Byte列をHex文字列に変換する

        Dim sBuilder As New StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then Return ""
        For cnt As Integer = 0 To arr.Length - 1
            ' X2 gives two upper-case digits per byte, so {10, 255} becomes "0AFF"; null or empty
            ' input returns an empty string.
            sBuilder.Append(arr(cnt).ToString("X2"))
        Next
        Return sBuilder.ToString

    End Function

    Private Shared Function byteArrayToString(ByVal arr As Byte()) As String
        Dim sBuilder As New StringBuilder
        If arr Is Nothing OrElse arr.Length = 0 Then Return ""
        For cnt As Integer = 0 To arr.Length - 1
            ' Convert.ToChar maps each byte to the character with the same code, 0 to 255, with no
            ' text decoding.
            sBuilder.Append(Convert.ToChar(arr(cnt)))
        Next
        Return sBuilder.ToString
    End Function

    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
        If hexString.Length Mod 2 <> 0 Then
            ' 偶数文字列でなかったらエラー
            Return Nothing
        End If

        ' The length is even here, so halving is exact: "0A1F" gives 2 bytes, 0x0A and 0x1F. An
        ' empty string gives an empty array, and a non-hex pair makes Byte.Parse throw
        ' FormatException.
        Dim length As Integer = Convert.ToInt32(hexString.Length / 2)

        Dim bin(length - 1) As Byte

        For cnt As Integer = 0 To length - 1
            bin(cnt) = Byte.Parse(hexString.Substring(cnt * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next

        Return bin
    End Function

    Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
        smplString = smplString.Trim
        Dim length As Integer = Convert.ToInt32(smplString.Length)
        Dim bin(length - 1) As Byte
        ' GetBytes returns a new array that replaces the one sized above; ASCII encoding turns any
        ' character above 127 into "?".
        bin = System.Text.Encoding.ASCII.GetBytes(smplString)
        Return bin
    End Function


#End Region

#Region "SetList"
    Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef TrackInfoCollection As CTrackInfoCollection) As Integer

        Dim xmlMsgDoc As New XmlDocument
        xmlMsgDoc.XmlResolver = Nothing
        xmlMsgDoc.LoadXml(xmlMessage)
        Dim nsManager As New XmlNamespaceManager(xmlMsgDoc.NameTable)
        nsManager.AddNamespace("m", MessageNamespace)

        Dim atnList As XmlNodeList
        Dim PNode, vNode As XmlNode
        Dim oTrack As CTrackInfo

        If TrackInfoCollection Is Nothing Then Return 0

        Try
            ' An unprefixed //Track matches every Track element in no namespace, at any depth.
            ' Each one's markup is passed to SetTrackInfo, and a copy of the filled object is
            ' added to the collection.
            atnList = xmlMsgDoc.SelectNodes("//Track")
            For Each vNode In atnList
                oTrack = New CTrackInfo
                SetTrackInfo(vNode.OuterXml, MessageNamespace, oTrack)
                TrackInfoCollection.Add(oTrack.Copy)
            Next
            ' Returns the number of Track elements found. It is 0 when the collection is Nothing
            ' or when any step throws, though entries added before the failure stay in the
            ' collection.
            Return atnList.Count
        Catch ex As Exception
            PNode = Nothing
            Return 0
        End Try
    End Function


#End Region

End Class

End Namespace
