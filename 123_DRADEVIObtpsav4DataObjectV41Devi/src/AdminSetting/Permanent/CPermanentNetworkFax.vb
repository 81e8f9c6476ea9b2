' Groups the network fax report settings and the network fax settings into one object, with Copy
' deep-copying both children and Equals comparing them in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax
        Public Property NetworkFaxReport() As New CNetworkFaxReport
        Public Property NetworkFaxSetting() As New CNetworkFaxSetting

        Public Sub New()
        End Sub
        Public Function Copy() As CPermanentNetworkFax
            Dim objThis As New CPermanentNetworkFax
            With objThis
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return objThis
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing, and both of its children must be set, because each
        ''' comparison reads them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then Return False
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
