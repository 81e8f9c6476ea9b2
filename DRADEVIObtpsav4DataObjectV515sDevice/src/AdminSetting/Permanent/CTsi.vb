' Holds a device's TSI settings: string flags, a box number, a collection of CTsiSetting entries
' and a CTsiConfiguration2 object. Copy and Equals both walk the same six properties: Copy
' duplicates the two objects through their own Copy methods, and Equals compares each property in
' order until one differs. The three IsLinkedTo functions ask each entry in TsiList whether it
' refers to a given abbreviation number, group abbreviation number or box ID. IsPrintAfterReceived
' gives a Boolean view of the "On"/"Off" PrintAfterReceived string, which is the form XML
' serialization keeps.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
''' CTsiクラス
<Serializable()> _
Public Class CTsi
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"
#Region "Private変数"
    ''' <summary>
    ''' CStr(False) stores the text "False", so Enable holds "True"/"False" text, unlike the
    ''' "On"/"Off" used by PrintAfterReceived.
    ''' </summary>
    Private myEnable As String = CStr(False)
    Private myNotExistSpecifiedBox As String = ""
    Private myBoxNo As String = ""
    Private myTsiList As CTsiCollection = New CTsiCollection()
    ''' <summary>
    ''' Defaults to "", which IsPrintAfterReceived reads as False without changing the field.
    ''' </summary>
    Private myPrintAfterReceived As String = ""
    Private myTsiConfiguration2 As CTsiConfiguration2 = New CTsiConfiguration2()
#End Region
#Region "Public Property"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal Value As String)
            myNotExistSpecifiedBox = Value
        End Set
    End Property
    Public Property BoxNo() As String
        Get
            Return myBoxNo
        End Get
        Set(ByVal Value As String)
            myBoxNo = Value
        End Set
    End Property

    Public Property TsiList() As CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal Value As CTsiCollection)
            myTsiList = Value
        End Set
    End Property
    ''[PrintAfterReceived]受信後印刷設定追加対応
    Public Property PrintAfterReceived() As String
        Get
            Return myPrintAfterReceived
        End Get
        Set(ByVal Value As String)
            myPrintAfterReceived = Value
        End Set
    End Property

    Public Property TsiConfiguration2() As CTsiConfiguration2
        Get
            Return myTsiConfiguration2
        End Get
        Set(ByVal Value As CTsiConfiguration2)
            myTsiConfiguration2 = Value
        End Set
    End Property
#End Region
    ''' <summary>デフォルトコンストラクタ</summary>
    Public Sub New()
    End Sub

    ''' <summary>オブジェクトのコピー</summary>
    Public Function Copy() As CTsi
        Dim objCopy As CTsi = New CTsi()
        With objCopy
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            .BoxNo = Me.BoxNo
            ' Both nested objects are replaced with the results of their own Copy methods rather
            ' than shared, so TsiList and TsiConfiguration2 must not be Nothing here.
            .TsiList = Me.TsiList.Copy()
            .PrintAfterReceived = Me.PrintAfterReceived
            .TsiConfiguration2 = Me.TsiConfiguration2.Copy()
        End With
        Return objCopy
    End Function

    ' ''' <summary>オブジェクトの比較</summary>
    Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
        ' objInfo and this instance's four string properties must not be Nothing, since Equals is
        ' called on them. A Nothing string on objInfo's side simply compares unequal.
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then
                Return False
            End If
            If Me.BoxNo.Equals(.BoxNo) = False Then
                Return False
            End If
            If Me.TsiList.Equals(.TsiList) = False Then
                Return False
            End If
            ''[PrintAfterReceived]受信後印刷設定追加対応
            If Me.PrintAfterReceived.Equals(.PrintAfterReceived) = False Then
                Return False
            End If
            If Me.TsiConfiguration2.Equals(.TsiConfiguration2) = False Then
                Return False
            End If
        End With
        Return True
    End Function

    '登録情報状態フラグの取得（宛先情報の登録状態チェック）
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
        ' Returns True at the first entry that reports a link, so later entries are not asked; an
        ' empty TsiList gives False, and TsiList must not be Nothing for For Each to start.
        For Each objInfo As CTsiSetting In TsiList
            If objInfo.IsLinkedToAbbr(abbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

    '登録情報状態フラグの取得（宛先グループ情報の登録状態チェック）
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
        ' Same early-return scan as IsLinkedToAbbr, applied to a group abbreviation number.
        For Each objInfo As CTsiSetting In TsiList
            If objInfo.IsLinkedToGroupAbbr(groupAbbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

    '登録情報状態フラグの取得（ボックス情報の登録状態チェック）
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
        ' Same early-return scan, applied to a box ID.
        For Each objInfo As CTsiSetting In TsiList
            If objInfo.IsLinkedToBox(boxID) Then
                Return True
            End If
        Next
        Return False
    End Function
#Region "真偽プロパティ"
    <XmlIgnore()> _
    Public Property IsPrintAfterReceived() As Boolean
        Get
            ' Only the exact, case-sensitive "On" gives True; "", Nothing, "Off" or other text
            ' such as "on" all give False.
            If (myPrintAfterReceived Is Nothing) OrElse (myPrintAfterReceived.Length = 0) Then
                Return False
            ElseIf myPrintAfterReceived.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter writes only "On" or "Off", so after any assignment through this property
            ' PrintAfterReceived is no longer empty.
            If value = True Then
                myPrintAfterReceived = COMMON_ON
            Else
                myPrintAfterReceived = COMMON_OFF
            End If
        End Set
    End Property
#End Region
End Class
End Namespace
