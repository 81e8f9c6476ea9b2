' Holds alert-report settings: an enable flag kept as text, a report address and time, and a
' CReportItem, all given non-null defaults in the constructor. Copy deep-copies the report item
' through its own Copy and throws if ReportItem is Nothing. Equals calls an instance Equals on
' each member, so any member set to Nothing after construction makes it throw.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CAlert

#Region "Parameter"

        Private myEnable As String

        Private myReportAddress As String

        Private myReportTime As String

        Private myReportItem As CReportItem

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal value As String)
                myReportAddress = value
            End Set
        End Property

        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal value As String)
                myReportTime = value
            End Set
        End Property

        Public Property ReportItem() As CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal value As CReportItem)
                myReportItem = value
            End Set
        End Property

#End Region

        Public Sub New()
            MyBase.New()

            ' Enable is text, not Boolean; its default is the string "False".
            myEnable = "False"
            myReportAddress = ""
            myReportTime = ""
            myReportItem = New CReportItem
        End Sub

        Public Function Copy() As CAlert
            Dim objInfo As New CAlert

            With objInfo

                .Enable = Me.Enable
                .ReportAddress = Me.ReportAddress
                .ReportTime = Me.ReportTime
                ' The report item goes through its own Copy rather than being shared by reference;
                ' the strings are assigned directly.
                .ReportItem = Me.ReportItem.Copy()

            End With

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean
            ' objInfo must not be Nothing. The comparison stops at the first differing member, and
            ' strings compare ordinally and case-sensitively.
            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.ReportAddress.Equals(.ReportAddress) = False Then Return False
                If Me.ReportTime.Equals(.ReportTime) = False Then Return False
                If Me.ReportItem.Equals(.ReportItem) = False Then Return False

            End With

            Return True

        End Function

    End Class

End Namespace
