' Holds alert reporting settings: an enable flag, a report address, a report time and a nested
' CReportItem. The constructor sets every field, Copy clones the three strings and hands the
' nested item to its own Copy, and Equals compares the four fields in that same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CAlert

#Region "Members"
    Private myEnable As String
    Private myReportAddress As String
    Private myReportTime As String
    Private myReportItem As CReportItem
#End Region

#Region "property"

    ''' <summary>
    ''' Enable
    ''' </summary>
    ''' <value>On / Off</value>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Report address
    ''' </summary>
    ''' <value>128byte or less</value>
    Public Property ReportAddress() As String
        Get
            Return myReportAddress
        End Get
        Set(ByVal Value As String)
            myReportAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Report time
    ''' </summary>
    ''' <value>only time(0000 - 2400)</value>
    Public Property ReportTime() As String
        Get
            Return myReportTime
        End Get
        Set(ByVal Value As String)
            ' Stored as given; the documented form is a time from 0000 to 2400, and nothing here
            ' parses or checks it.
            myReportTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Report parameter
    ''' </summary>
    ''' <value>CReportItem</value>
    Public Property ReportItem() As CReportItem
        Get
            Return myReportItem
        End Get
        Set(ByVal Value As CReportItem)
            myReportItem = Value
        End Set
    End Property

#End Region

#Region "Constractor"
    Public Sub New()
        myEnable = "False"
        myReportAddress = ""
        myReportTime = ""
        ' ReportItem is created here because Copy and Equals call its methods without a null
        ' check.
        myReportItem = New CReportItem()
    End Sub
#End Region

#Region "methods"

    ''' <summary>
    ''' copy
    ''' </summary>
    Public Function Copy() As CAlert
        Dim objInfo As CAlert

        objInfo = New CAlert()

        objInfo.Enable = Enable
        objInfo.ReportAddress = ReportAddress
        objInfo.ReportTime = ReportTime
        ' The nested report item goes through its own Copy rather than being assigned by
        ' reference.
        objInfo.ReportItem = ReportItem.Copy()

        Return objInfo
    End Function

    ''' <summary>
    ''' Equals method
    ''' </summary>
    Overloads Function Equals(ByVal objInfo As CAlert) As Boolean

        With objInfo
            ' Ordinal, case-sensitive comparison of the three strings, then CReportItem's own
            ' Equals, stopping at the first difference; objInfo and this instance's fields must
            ' not be Nothing.
            If Not Enable.Equals(.Enable) Then
                Return False
            End If
            If Not ReportAddress.Equals(.ReportAddress) Then
                Return False
            End If
            If Not ReportTime.Equals(.ReportTime) Then
                Return False
            End If
            If Not ReportItem.Equals(.ReportItem) Then
                Return False
            End If
        End With

        Return True
    End Function

#End Region

End Class
End Namespace
