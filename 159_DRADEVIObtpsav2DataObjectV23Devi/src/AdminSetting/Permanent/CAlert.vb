' Groups the settings for notifying an administrator about abnormal conditions: an enable flag, a
' report address, a report time and a nested CReportItem. The constructor gives every member a
' non-null starting value. Copy rebuilds the object and asks the nested item for its own copy.
' Equals walks the four members in declaration order and stops at the first difference.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 環境異常時，設定通知管理員的機能
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CAlert
        ''' <summary>
        ''' Kept as text rather than Boolean, so the flag is stored, copied and compared exactly as
        ''' a string.
        ''' </summary>
        Private myEnable As String
        Private myReportAddress As String
        Private myReportTime As String
        Private myReportItem As Parameter.CReportItem

        ''' <summary>
        ''' 環境異常時，設定通知管理員的機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' 通知信寄件地址
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal value As String)
                myReportAddress = value
            End Set
        End Property
        ''' <summary>
        ''' 通知信內容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal value As String)
                myReportTime = value
            End Set
        End Property
        ''' <summary>
        ''' 紀錄通知信內容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReportItem() As Parameter.CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal value As Parameter.CReportItem)
                myReportItem = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' The flag defaults to the literal text "False". Because Equals compares strings
            ' case-sensitively, a value of "false" would not match this default.
            myEnable = "False"
            myReportAddress = ""
            myReportTime = ""
            ' The nested object is created up front so that Copy and Equals can call through
            ' ReportItem without checking for Nothing.
            myReportItem = New Parameter.CReportItem
        End Sub

        ''' <summary>
        ''' 複製物件
        ''' </summary>
        ''' <returns>回傳複製物件</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAlert
            Dim objInfo As New CAlert

            With objInfo
                .Enable = Me.Enable
                .ReportAddress = Me.ReportAddress
                .ReportTime = Me.ReportTime
                ' Uses the item's own Copy so the new CAlert does not share its CReportItem with
                ' this one, and editing one afterward leaves the other untouched.
                .ReportItem = Me.ReportItem.Copy
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CAlert) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.ReportAddress.Equals(.ReportAddress) Then
                    Return False
                End If
                If Not Me.ReportTime.Equals(.ReportTime) Then
                    Return False
                End If
                ' Equality of the nested item is delegated to CReportItem.Equals, so whatever that
                ' method treats as equal decides this result too.
                If Not Me.ReportItem.Equals(.ReportItem) Then
                    Return False
                End If
            End With
            Return True

        End Function
    End Class
End Namespace
