' Groups three nested profile settings, named input, output and simulation, each created in the
' constructor. Copy and Equals delegate to the nested objects' own methods in that order.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CIccProfile


#Region "Properties"
        Public Property InputProfile() As CInputProfile
        Public Property OutputProfile() As COutputProfile
        Public Property SimulationProfile() As CSimulationProfile
#End Region

#Region "Constructor"
        Public Sub New()
            InputProfile = New CInputProfile
            OutputProfile = New COutputProfile
            SimulationProfile = New CSimulationProfile
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CIccProfile
            ' Each profile is taken from its own Copy method rather than assigned, so the clone
            ' does not receive this instance's references directly.
            Dim cln As New CIccProfile
            With cln
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
            ' Returns False at the first profile whose Equals fails. objInfo and this instance's
            ' three profiles must not be Nothing.
            With objInfo
                If Me.InputProfile.Equals(.InputProfile) = False Then Return False
                If Me.OutputProfile.Equals(.OutputProfile) = False Then Return False
                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
