' Groups a device's permanent network fax report and setting objects. The constructor creates
' both, and Copy and Equals delegate to each child in turn.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax
        Public Sub New()
            Me.NetworkFaxReport = New CNetworkFaxReport
            Me.NetworkFaxSetting = New CNetworkFaxSetting
        End Sub

        Private myNetworkFaxReport As CNetworkFaxReport
        Private myNetworkFaxSetting As CNetworkFaxSetting

        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance and replaces both default children with copies taken from this
        ''' one. A child set to Nothing on this instance makes Copy throw.
        ''' </summary>
        Public Function Copy() As CPermanentNetworkFax
            Dim objInfo As New CPermanentNetworkFax
            With objInfo
                .NetworkFaxReport = Me.NetworkFaxReport.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns True only when both children report equal, checking the report first. Passing
        ''' Nothing throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            With objInfo
                If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then Return False
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
