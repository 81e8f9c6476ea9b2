' Holds administrator alert settings: an enable flag kept as text, a report address, a report
' interval and a nested CReportItem. Copy duplicates the strings and hands the nested item through
' its own Copy. Equals compares the four values in order and returns False at the first mismatch.
Namespace AdminSetting.Permanent
Public Class CAlert
#Region "Properti"

    ''' <summary>
    ''' Stored as the text "False" rather than a Boolean. Equals compares it ordinally, so "false"
    ''' and "False" differ.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    ''' Enable Alert to Admin
    ''' True: Enable
    ''' False: Disable
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    Private myReportAddress As String = ""
    ''' <summary>
    ''' Email address of device administrator
    ''' </summary>
    Public Property ReportAddress() As String
        Get
            Return myReportAddress
        End Get
        Set(ByVal Value As String)
            myReportAddress = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept as text; nothing here parses or checks the number of days.
    ''' </summary>
    Private myReportTime As String = ""
    ''' <summary>
    ''' How often to send report to admin, a number of days
    ''' </summary>
    Public Property ReportTime() As String
        Get
            Return myReportTime
        End Get
        Set(ByVal Value As String)
            myReportTime = Value
        End Set
    End Property
    ''' <summary>
    ''' Created up front so Copy and Equals can call into it on a new object; setting it to Nothing
    ''' makes both throw.
    ''' </summary>
    Private myReportItem As New Parameter.CReportItem
    ''' <summary>
    ''' Report Item object
    ''' </summary>
    Public Property ReportItem() As Parameter.CReportItem
        Get
            Return myReportItem
        End Get
        Set(ByVal Value As Parameter.CReportItem)
            myReportItem = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    Public Function Copy() As CAlert
        Dim objInfo As New CAlert()

        With objInfo
            .Enable = Enable
            .ReportAddress = ReportAddress
            .ReportTime = ReportTime
            ' Delegates to CReportItem.Copy instead of assigning the reference, so the result does
            ' not hold this object's instance.
            .ReportItem = ReportItem.Copy()
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    Public Function Equals(ByVal objInfo As CAlert) As Boolean
        With objInfo
            ' objInfo must not be Nothing, and this object's strings and ReportItem must be set.
            If Not Enable.Equals(.Enable) Then Return False
            If Not ReportAddress.Equals(.ReportAddress) Then Return False
            If Not ReportTime.Equals(.ReportTime) Then Return False
            If Not ReportItem.Equals(.ReportItem) Then Return False
        End With
        Return True
    End Function
#End Region

End Class

End Namespace
