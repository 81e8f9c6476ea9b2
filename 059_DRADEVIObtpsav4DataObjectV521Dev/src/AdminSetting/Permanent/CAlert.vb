' Holds one alert configuration as plain strings (Enable, ReportAddress, ReportTime) plus a nested
' CReportItem, with Copy for an independent duplicate and Equals for a field-by-field comparison.
' Both methods descend into ReportItem through its own Copy and Equals, so the nested object is
' duplicated and compared rather than shared between instances.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CAlert
        ''' <summary>
        ''' Enable is text, not Boolean; a new instance starts at "False", and Equals compares it
        ''' ordinally, so "false" and "False" count as different.
        ''' </summary>
        Dim myEnable As String = "False"
        Dim myReportAddress As String = ""
        Dim myReportTime As String = ""
        Dim myReportItem As CReportItem = New CReportItem
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property ReportAddress() As String
            Get
                Return Me.myReportAddress
            End Get
            Set(ByVal Value As String)
                Me.myReportAddress = Value
            End Set
        End Property
        Public Property ReportTime() As String
            Get
                Return Me.myReportTime
            End Get
            Set(ByVal Value As String)
                Me.myReportTime = Value
            End Set
        End Property
        Public Property ReportItem() As CReportItem
            Get
                Return Me.myReportItem
            End Get
            Set(ByVal Value As CReportItem)
                Me.myReportItem = Value
            End Set
        End Property
        Public Function Copy() As CAlert
            Dim ret As New CAlert
            With ret
                .Enable = Me.Enable
                .ReportAddress = Me.ReportAddress
                .ReportTime = Me.ReportTime
                .ReportItem = Me.ReportItem.Copy()
            End With
            Return ret
        End Function
        ''' <summary>
        ''' Returns False at the first field that differs. The string checks call Equals on this
        ''' instance's value, so a Nothing here throws NullReferenceException, while a Nothing on
        ''' objInfo's side only compares unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAlert) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return (False)
                If Not Me.ReportAddress.Equals(.ReportAddress) Then Return (False)
                If Not Me.ReportTime.Equals(.ReportTime) Then Return (False)
                If Not Me.ReportItem.Equals(.ReportItem) Then Return (False)
            End With
            Return (True)
        End Function
    End Class
End Namespace
