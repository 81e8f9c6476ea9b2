' Keeps an alert setting made of an Enable flag held as text, a report address, a ReportTime value
' and a nested CReportItem, all read and written by XmlSerializer through the public properties.
' Copy assigns the three strings directly. It fills ReportItem from ReportItem.Copy() instead of
' passing on the same reference. Equals checks the four members in declaration order and returns
' False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B

' V4機種のAdminSetting Permanentをあつかうクラス
Namespace AdminSetting.Permanent

    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CAlert
        ''' <summary>
        ''' 故障アラート有効/無効を保持するプロパティ
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Enable is a string, not a Boolean, and starts as "False"; Equals compares it ordinally,
        ''' so "false" and "False" count as different settings.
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
        ''' 通報メールの宛先を保持するプロパティ
        ''' </summary>
        Private myReportAddress As String = ""
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal Value As String)
                myReportAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' 通報メールの押下回数を保持するプロパティ
        ''' </summary>
        Private myReportTime As String = ""
        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal Value As String)
                myReportTime = Value
            End Set
        End Property

        ''' <summary>
        ''' 通報メールに付加する情報を保持するプロパティ
        ''' </summary>
        Private myReportItem As Parameter.CReportItem = New Parameter.CReportItem()
        ''' <summary>
        ''' Starts as a new CReportItem because both Copy and Equals call methods on this value, so
        ''' it must not be set to Nothing.
        ''' </summary>
        Public Property ReportItem() As Parameter.CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal Value As Parameter.CReportItem)
                myReportItem = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトのコピーを返すメソッドです
        ''' </summary>
        ''' <returns>CAlert</returns>
        Public Function Copy() As CAlert

            Dim v As CAlert = New CAlert()
            With v
                .Enable = Enable
                .ReportAddress = ReportAddress
                .ReportTime = ReportTime
                .ReportItem = ReportItem.Copy()
            End With
            Return v

        End Function

        ''' <summary>
        ''' オブジェクトに含まれる値をもとに等価性を調査するメソッドです
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>bool</returns>
        Public Function Equals(ByVal objInfo As CAlert) As Boolean

            ' objInfo must not be Nothing, and neither may this instance's members, since their
            ' Equals methods are called on them directly.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False '故障アラート有効/無効
                If Not (Me.ReportAddress.Equals(.ReportAddress)) Then Return False '通報メールの宛先
                If Not (Me.ReportTime.Equals(.ReportTime)) Then Return False '通報メールの押下回数
                ' CReportItem's own Equals decides whether two report items match.
                If Not (Me.ReportItem.Equals(.ReportItem)) Then Return False '通報メールに付加する情報
            End With

            Return True

        End Function

    End Class
End Namespace
