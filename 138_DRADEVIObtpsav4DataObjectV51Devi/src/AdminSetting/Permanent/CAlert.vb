' Holds the alert report settings: an enable flag, report address and report time strings, and a
' nested CReportItem. Copy builds a new CAlert and takes the nested item from CReportItem.Copy.
' The Overloads Equals compares the same four members in order and stops at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent

    ''' <summary>
    ''' CAlertオブジェクト
    ''' </summary>
    Public Class CAlert

        ''' <summary>
        ''' 設定値: 有効/無効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' The flag is stored as the string "False", not as a Boolean, so comparisons are textual.
        ''' In Equals, "false" and "False" count as different values.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' 設定値(Info): レポート送信先Eメールアドレス
        ''' </summary>
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal Value As String)
                myReportAddress = Value
            End Set
        End Property
        Private myReportAddress As String = ""

        ''' <summary>
        ''' 設定値(Info): レポート送信時刻
        ''' </summary>
        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal Value As String)
                myReportTime = Value
            End Set
        End Property
        Private myReportTime As String = ""

        ''' <summary>
        ''' 設定値(Info): レポート項目
        ''' </summary>
        Public Property ReportItem() As CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal Value As CReportItem)
                myReportItem = Value
            End Set
        End Property
        ''' <summary>
        ''' The report item is created with the object, so ReportItem is not Nothing by default.
        ''' Copy and Equals call into it without a check.
        ''' </summary>
        Private myReportItem As New CReportItem

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CAlert
            Dim newObj As New CAlert
            With newObj
                .Enable = Enable
                .ReportAddress = ReportAddress
                .ReportTime = ReportTime
                .ReportItem = ReportItem.Copy
            End With
            Return newObj
        End Function

        ''' <summary>
        ''' 一致比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean

            ' Overloads keeps Object.Equals(Object) visible beside this member. A call made
            ' through an Object-typed reference therefore uses reference equality instead of this
            ' comparison. objInfo must not be Nothing, because its members are read without a
            ' check.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ReportAddress.Equals(.ReportAddress) Then Return False
                If Not Me.ReportTime.Equals(.ReportTime) Then Return False
                If Not Me.ReportItem.Equals(.ReportItem) Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
