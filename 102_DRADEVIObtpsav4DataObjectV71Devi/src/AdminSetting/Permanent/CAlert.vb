Imports System

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Setting information about Alert on Permanent
    ''' </summary>
    Public Class CAlert
        ''' <summary>
        ''' Settings when sending notifications
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' Email address to notify
        ''' </summary>
        Private myReportAddress As String = ""

        ''' <summary>
        ''' Notification start time
        ''' </summary>
        Private myReportTime As String = ""

        ''' <summary>
        ''' Report Content
        ''' </summary>
        Private myReportItem As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CReportItem

        ''' <summary>
        ''' Property accessor of Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Enable is held as text with the default "False", not as a Boolean, and is
                ' returned exactly as stored.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Property accessor of ReportAddress
        ''' </summary>
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal value As String)
                myReportAddress = value
            End Set
        End Property

        ''' <summary>
        ''' Property accessor of ReportTime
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
        ''' Property accessor of ReportItem
        ''' </summary>
        Public Property ReportItem() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CReportItem)
                myReportItem = value
            End Set
        End Property

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>copy object</returns>
        Public Function Copy() As CAlert
            ' Strings are immutable, so assigning them is enough. ReportItem goes through its own
            ' Copy instead of sharing the reference.
            Dim rst As New CAlert
            rst.Enable = Me.Enable()
            rst.ReportAddress = Me.ReportAddress()
            rst.ReportTime = Me.ReportTime()
            rst.ReportItem = Me.ReportItem.Copy()
            Return rst
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <returns>fault[false] / normal[true]</returns>
        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean
            ' Comparison is ordinal and case-sensitive, so "false" and "False" differ. It stops at
            ' the first field that differs. A Nothing argument, or a Nothing field on this
            ' instance, throws NullReferenceException. This overload is chosen only when the
            ' argument is typed CAlert; a call through Object gets reference equality.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ReportAddress.Equals(.ReportAddress) Then Return False
                If Not Me.ReportTime.Equals(.ReportTime) Then Return False
                If Not Me.ReportItem.Equals(.ReportItem) Then Return False
                Return True
            End With
        End Function
    End Class
End Namespace
