' Holds automatic-receive settings: an enable flag, the procedure to follow when the specified Box
' does not match, the registered TSI list, a print-after-receive flag and a second configuration
' object. The IsLinkedTo functions scan the TSI list and report whether any entry refers to a
' given abbreviated number, group abbreviated number or Box. CTsiInf is a separate, smaller holder
' of a single CTsiSetting used for polling, with its own enable and mismatch values. Both classes
' copy nested objects through their Copy methods and compare field by field, and their Equals
' needs non-Nothing fields and a non-Nothing argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' TSIクラス
''' </summary>
''' <remarks></remarks>
Public Class CTsi

#Region "Private Field"
    ''' <summary>
    ''' CStr(False) stores "False"; CTsi defines no Boolean wrapper for Enable, so callers read and
    ''' write the text directly.
    ''' </summary>
    Private myEnable As String = CStr(False)                    '自動受信設定
    ''' <summary>
    ''' Starts empty in CTsi, whereas CTsiInf starts the same setting at "Print".
    ''' </summary>
    Private myNotExistSpecifiedBox As String = ""       '指定Box不一致時の対応手順
    Private myTsiList As New CTsiCollection             'カストマイズ、機器インストール時にRegister
    Private myPrintAfterReceived As String = "" ' 受信後自動ファクス印刷の有無
    Private myTsiConfiguration2 As New CTsiConfiguration2
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'Empty
    End Sub
#End Region

#Region "Common Constant"
    ''' <summary>
    ''' Private, with the same text as the public On/Off constants in CSecurity;
    ''' IsPrintAfterReceived writes and tests only these.
    ''' </summary>
    Private Const COMMON_ON As String = "On" '　受信後印刷　自動受信印刷のフラグ値のON
    Private Const COMMON_OFF As String = "Off" '　受信後印刷　自動受信印刷のフラグ値のOff

#End Region


#Region "Public Properties"

    ''' <summary>
    ''' 自動受信するかどうか
    ''' </summary>
    ''' <value></value>
    ''' <returns>自動受信するかどうか</returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' 指定Box不一致時の対応手順
    ''' </summary>
    ''' <value></value>
    ''' <returns>指定Box不一致時の対応手順</returns>
    ''' <remarks></remarks>
    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal value As String)
            myNotExistSpecifiedBox = value
        End Set
    End Property

    ''' <summary>
    ''' カストマイズ、機器インストール時にRegisterされた
    ''' </summary>
    ''' <value></value>
    ''' <returns>登録された内部子機のTSI情報</returns>
    ''' <remarks></remarks>
    Public Property TsiList() As CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal value As CTsiCollection)
            myTsiList = value
        End Set
    End Property

    ''' <summary>
    ''' 受信後自動ファクス印刷の有無
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintAfterReceived() As String
        Get
            Return myPrintAfterReceived
        End Get
        Set(ByVal value As String)
            myPrintAfterReceived = value
        End Set
    End Property

    ''' <summary>
    ''' Copied through its own Copy and compared through its own Equals, like the other nested
    ''' settings.
    ''' </summary>
    Public Property TsiConfiguration2() As CTsiConfiguration2
        Get
            Return myTsiConfiguration2
        End Get
        Set(ByVal value As CTsiConfiguration2)
            myTsiConfiguration2 = value
        End Set
    End Property
#End Region


#Region "Public Function"

    ''' <summary>
    ''' 自身のコピー
    ''' </summary>
    ''' <returns>自身のコピー</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTsi
        Dim tsi As New CTsi
        With tsi
            .Enable = Enable
            .NotExistSpecifiedBox = NotExistSpecifiedBox
            ' The TSI list is copied through CTsiCollection.Copy rather than shared with the
            ' source object.
            .TsiList = TsiList.Copy()
            .PrintAfterReceived = PrintAfterReceived
            .TsiConfiguration2 = TsiConfiguration2.Copy()
        End With
        Return tsi
    End Function

    ''' <summary>
    ''' オブジェクトと比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
        ' objInfo must not be Nothing; the first differing field returns False, and strings
        ' compare ordinally and case-sensitively.
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not TsiList.Equals(.TsiList) Then Return False
            If Not PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
            If Not TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' TSIが短縮を利用しているかどうか
    ''' </summary>
    ''' <param name="abbrNo">短縮No</param>
    ''' <returns>TSIが短縮を利用しているかどうか</returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
        ' Stops at the first setting that reports a link, so an empty list returns False; For Each
        ' casts each element to CTsiSetting.
        For Each tsiSetting As CTsiSetting In TsiList
            If tsiSetting.IsLinkedToAbbr(abbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' TSIがグループ短縮を利用しているかどうか
    ''' </summary>
    ''' <param name="groupAbbrNo">グループ短縮No</param>
    ''' <returns>TSIがグループ短縮を利用しているかどうか</returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
        ' Same early-exit scan as IsLinkedToAbbr, with the per-entry test done by
        ' CTsiSetting.IsLinkedToGroupAbbr.
        For Each tsiSetting As CTsiSetting In TsiList
            If tsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' TSIがBoxを利用しているかどうか
    ''' </summary>
    ''' <param name="boxID">BoxID</param>
    ''' <returns>TSIがBoxを利用しているかどうか</returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
        ' Same scan for Box references; the boxID text is passed to each entry unchanged.
        For Each tsiSetting As CTsiSetting In TsiList
            If tsiSetting.IsLinkedToBox(boxID) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "EraseXmlTag"
    ''' <summary>
    ''' 受信後自動ファクス印刷を契約しているかどうか;
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsPrintAfterReceived() As Boolean
        Get
            ' Nothing or empty reads as False without writing back, unlike the On/Off getters in
            ' CSecurity, so reading never changes PrintAfterReceived.
            If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                Return False
            ElseIf myPrintAfterReceived.Equals(COMMON_ON) Then ' 受信後印刷
                Return True
            Else
                Return False ' Boxへの保存
            End If
        End Get
        Set(ByVal value As Boolean)
            ' 受信後印刷
            If value = True Then
                ' Only COMMON_ON or COMMON_OFF is written, so PrintAfterReceived afterwards holds
                ' one of those two texts.
                myPrintAfterReceived = COMMON_ON
            Else
                myPrintAfterReceived = COMMON_OFF ' Boxへの保存
            End If
        End Set
    End Property

#End Region

End Class

'ポーリング用
Public Class CTsiInf
#Region "Private Field"
    ''' <summary>
    ''' "False" from CStr, matching CTsi's default for Enable.
    ''' </summary>
    Private myEnable As String = CStr(False)                    '自動受信設定
    ''' <summary>
    ''' The default "Print" differs from CTsi's empty default, so a new CTsiInf and a new CTsi
    ''' disagree on this setting.
    ''' </summary>
    Private myNotExistSpecifiedBox As String = "Print"       '指定Box不一致時の対応手順
    Private myTsiSetting As New CTsiSetting              'ポーリング用のTsiSetting
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

#End Region

#Region "Property"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal value As String)
            myNotExistSpecifiedBox = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the single CTsiSetting used for polling; setting it to Nothing makes Copy and Equals
    ''' throw.
    ''' </summary>
    Public Property SetTsiInf() As CTsiSetting
        Get
            Return myTsiSetting
        End Get
        Set(ByVal value As CTsiSetting)
            myTsiSetting = value
        End Set
    End Property
#End Region


#Region "Public Function"

    ''' <summary>
    ''' オブジェクトコピー
    ''' </summary>
    ''' <returns>コピーオブジェクト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTsiInf
        Dim returnObj As New CTsiInf
        With returnObj
            .Enable = Enable
            .NotExistSpecifiedBox = NotExistSpecifiedBox
            ' The setting is duplicated through CTsiSetting.Copy rather than shared with the
            ' source.
            .SetTsiInf = SetTsiInf.Copy()
        End With
        Return returnObj
    End Function

    ''' <summary>
    ''' オブジェクトと比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
        ' objInfo must not be Nothing; returns False at the first differing field.
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not SetTsiInf.Equals(.SetTsiInf) Then Return False
        End With
        Return True
    End Function


#End Region


End Class


End Namespace
