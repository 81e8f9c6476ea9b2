' Groups a permanent network-fax report object and a network-fax setting object. Copy and Equals
' handle them by calling each one's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPermanentNetworkFax
#Region " Private Variables "
        ''' <summary>
        ''' Both members start as new objects, so Copy and Equals on a fresh instance meet no
        ''' Nothing member.
        ''' </summary>
        Private myNetworkFaxReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting
#End Region

#Region " Properties "
        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property

        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property
#End Region

#Region " Methods "
        'Clone method
        Public Function Copy() As CPermanentNetworkFax
            Dim myCopy As New CPermanentNetworkFax
            With myCopy
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return myCopy
        End Function

        'Equals method
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' Checks the report first and returns False as soon as it differs; objInfo must not be
            ' Nothing.
            With objInfo
                'NetworkFaxReport comparison
                If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then Return False
                'NetworkFaxSetting comparison
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
