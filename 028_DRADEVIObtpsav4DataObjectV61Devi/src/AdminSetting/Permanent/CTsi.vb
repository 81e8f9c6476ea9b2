' Holds TSI settings: text flags, a box number, a target number, a collection of CTsiSetting
' entries and a nested CTsiConfiguration2. The constructor fills every field, so Copy, Equals and
' the lookups never meet Nothing unless a setter later stores it. Copy duplicates the collection
' and the nested object through their own Copy, and Equals compares member by member. The
' IsLinkedTo functions walk TsiList and return True as soon as one entry reports a link to the
' given address book number, group number or box ID. IsPrintAfterReceived maps the "On"/"Off" text
' to a Boolean and is hidden from XML serialization.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>TSI設定系パラメータ</summary>
  Public Class CTsi
#Region "Constants"

    ''' <summary>
    ''' Private, so the text values for PrintAfterReceived are visible only inside this class.
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"

#End Region

#Region "Field"

    Private myEnable As String
    Private myNotExistSpecifiedBox As String
    Private myBoxNo As String
    ''' <summary>
    ''' Enumerated by the three IsLinkedTo functions, which cast each element to CTsiSetting.
    ''' </summary>
    Private myTsiList As CTsiCollection


    Private myPrintAfterReceived As String
    Private myTsiConfiguration2 As CTsiConfiguration2
    Private myTargetNo As String
#End Region

#Region "Property"
    ''' <summary>TSI設定</summary>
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

    Public Property BoxNo() As String
        Get
            Return myBoxNo
        End Get
        Set(ByVal value As String)
            myBoxNo = value
        End Set
    End Property

    Public Property TargetNo() As String
        Get
            Return myTargetNo
        End Get
        Set(ByVal Value As String)
            myTargetNo = Value
        End Set
    End Property

    Public Property TsiList() As CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal value As CTsiCollection)
            myTsiList = value
        End Set
    End Property


    Public Property PrintAfterReceived() As String
        Get
            Return myPrintAfterReceived
        End Get
        Set(ByVal value As String)
            myPrintAfterReceived = value
        End Set
    End Property

    ''' <summary>TSI設定2</summary>
    Public Property TsiConfiguration2() As CTsiConfiguration2
        Get
            Return myTsiConfiguration2
        End Get
        Set(ByVal value As CTsiConfiguration2)
            myTsiConfiguration2 = value
        End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
        ' Set through the property to CStr(False), which is "False"; so Enable holds
        ' "True"/"False" text, unlike PrintAfterReceived's "On"/"Off".
        Enable = CStr(False)

        myNotExistSpecifiedBox = ""
        myBoxNo = ""
        ' A fresh empty collection, so the lookups return False rather than throwing on a new
        ' instance.
        myTsiList = New CTsiCollection
        myPrintAfterReceived = ""
        myTsiConfiguration2 = New CTsiConfiguration2
        Me.myTargetNo = ""
    End Sub

#End Region

#Region "Methods"

    Public Function Copy() As CTsi
        Dim obj As New CTsi
        With obj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            .BoxNo = Me.BoxNo
            ' The collection and TsiConfiguration2 are duplicated by their own Copy, so edits to
            ' the copy's entries do not reach this instance; both must be non-Nothing.
            .TsiList = Me.TsiList.Copy
            .PrintAfterReceived = Me.PrintAfterReceived
            .TsiConfiguration2 = Me.TsiConfiguration2.Copy
            .TargetNo = Me.TargetNo
        End With
        Return obj
    End Function

    ''' <summary>
    ''' 同値判定を実施します。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns> 同じ内容を保持している場合にTrueを返します。</returns>
    '''<remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
        ' A Nothing argument throws NullReferenceException at the first member read. The string
        ' members compare case-sensitively, and TsiList and TsiConfiguration2 use their own
        ' Equals.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.BoxNo.Equals(.BoxNo) Then Return False
            If Not Me.TsiList.Equals(.TsiList) Then Return False
            If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
            If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False
            If Not Me.TargetNo.Equals(.TargetNo) Then Return False
        End With
        Return True
    End Function


    ''' <summary>
    ''' 引数のアドレス帳No.が送信先となっているTSIの設定を検索します。
    ''' </summary>
    ''' <param name="abbrNo">アドレス帳No.</param>
    ''' <returns>True:送信先となっている、False:送信先となっていない</returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
        ' Stops at the first entry that reports a link; an empty list returns False.
        For Each Tsi As CTsiSetting In TsiList
            If Tsi.IsLinkedToAbbr(abbrNo) Then Return True
        Next
        Return False
    End Function


    ''' <summary>
    ''' 同一の宛先グループアドレス帳を持つTSIの設定を検索します。
    ''' </summary>
    ''' <param name="groupAbbrNo">グループアドレス帳No.</param>
    ''' <returns>True:送信先となっている、False:送信先となっていない</returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
        ' Same early-exit scan, asking each entry about the group address book number.
        For Each Tsi As CTsiSetting In TsiList
            If Tsi.IsLinkedToGroupAbbr(groupAbbrNo) Then Return True
        Next
        Return False
    End Function


    ''' <summary>
    ''' 引数のボックスIDが送信先となっているTSIの設定を検索します。
    ''' </summary>
    ''' <param name="boxID">ボックスID</param>
    ''' <returns>True:送信先となっている、False:送信先となっていない</returns>
    ''' <remarks></remarks>
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
        ' Same early-exit scan for a box ID; the result is True if any single entry matches.
        For Each Tsi As CTsiSetting In TsiList
            If Tsi.IsLinkedToBox(boxID) Then Return True
        Next
        Return False
    End Function

#End Region

#Region "Property"

    ''' <summary>V50 ファン機能強化 受信後印刷</summary>
    <XmlIgnore()> _
    Public Property IsPrintAfterReceived() As Boolean
        Get
            ' Unlike the similar getters elsewhere, empty or Nothing text returns False without
            ' being rewritten to "Off", so reading this does not change what Equals compares.
            If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then Return False
            Return myPrintAfterReceived.Equals(COMMON_ON)
        End Get
        Set(ByVal value As Boolean)
            ' Writes only the two private constants, so a value set here reads back unchanged.
            If value = True Then
                Me.myPrintAfterReceived = COMMON_ON
            Else
                Me.myPrintAfterReceived = COMMON_OFF
            End If
        End Set
    End Property


#End Region

End Class
End Namespace
