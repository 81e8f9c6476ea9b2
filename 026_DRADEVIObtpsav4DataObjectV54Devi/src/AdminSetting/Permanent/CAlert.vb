' Holds alert report settings: an enable flag kept as text, a report address, a report time, and
' the nested report items. Copy duplicates ReportItem through its own Copy and reuses the strings.
' Equals compares the three strings ordinally and hands the items to CReportItem.Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' アラート設定クラス.
''' </summary>
Public Class CAlert

    ''' <summary>
    ''' コンストラクタ.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' コピーメソッド.
    ''' </summary>
    Public Function Copy() As CAlert
        ' The strings can be reused because strings are immutable; only ReportItem needs its own
        ' copy so that edits to the copy's items stay separate.
        Dim _Obj As New CAlert
        With _Obj
            .Enable = Me.Enable
            .ReportAddress = Me.ReportAddress
            .ReportTime = Me.ReportTime
            .ReportItem = Me.ReportItem.Copy
        End With
        Return _Obj
    End Function

    ''' <summary>
    ''' 比較メソッド.
    ''' </summary>
    ''' <param name="objInfo">比較する対象</param>
    Public Function Equals(ByVal objInfo As CAlert) As Boolean
        ' objInfo and every field must be non-Nothing; the first differing value returns False.
        With objInfo
            If Not (Me.Enable.Equals(.Enable)) Then Return False
            If Not (Me.ReportAddress.Equals(.ReportAddress)) Then Return False
            If Not (Me.ReportTime.Equals(.ReportTime)) Then Return False
            If Not (Me.ReportItem.Equals(.ReportItem)) Then Return False
        End With
        Return True
    End Function

#Region "Property"
    ''' <summary>
    ''' 有効/無効設定
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    ''' Kept as text starting at "False"; there is no Boolean view, so callers compare the string
    ''' itself.
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property
    ''' <summary>
    ''' レポート送信先アドレス
    ''' </summary>
    Private myReportAddress As String = ""
    Public Property ReportAddress() As String
        Get
            Return myReportAddress
        End Get
        Set(ByVal value As String)
            myReportAddress = value
        End Set
    End Property

    ''' <summary>
    ''' レポート送信時刻
    ''' </summary>
    Private myReportTime As String = ""
    ''' <summary>
    ''' Free text with no format check; Equals compares it as written, so two spellings of the same
    ''' time count as different.
    ''' </summary>
    Public Property ReportTime() As String
        Get
            Return myReportTime
        End Get
        Set(ByVal value As String)
            myReportTime = value
        End Set
    End Property

    ''' <summary>
    ''' レポート送信項目
    ''' </summary>
    Private myReportItem As CReportItem = New CReportItem
    ''' <summary>
    ''' Starts as a new CReportItem; if it is set to Nothing, Copy and Equals throw.
    ''' </summary>
    Public Property ReportItem() As CReportItem
        Get
            Return myReportItem
        End Get
        Set(ByVal value As CReportItem)
            myReportItem = value
        End Set
    End Property
#End Region

End Class
End Namespace
