' Bundles three profile settings (input, output and simulation) into one object that can be
' duplicated and compared as a unit. Each operation delegates to the matching part. Copy assembles
' a new instance from each part's own Copy, and Equals chains each part's own Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    Public Class CIccProfile
#Region " Public Member Variables "
        Private myInputProfile As CInputProfile
        Private myOutputProfile As COutputProfile
        Private mySimulationProfile As CSimulationProfile

#End Region

#Region "Public Members Functions"

        ''' <summary>
        ''' All three parts are created here, since Copy and Equals read every one of them without a
        ''' Nothing check.
        ''' </summary>
        Public Sub New()
            Me.myInputProfile = New CInputProfile
            Me.myOutputProfile = New COutputProfile
            Me.mySimulationProfile = New CSimulationProfile
        End Sub

        Public Function Copy() As CIccProfile
            Dim objCopy As New CIccProfile
            ' These copies overwrite the parts the new instance's constructor made.
            objCopy.InputProfile = Me.InputProfile.Copy
            objCopy.OutputProfile = Me.OutputProfile.Copy
            objCopy.SimulationProfile = Me.SimulationProfile.Copy
            Return objCopy
        End Function

        ''' <summary>
        ''' Parts are checked in the order input, output, simulation, and the first part that
        ''' differs returns False. Later parts are then not compared, so an output mismatch skips
        ''' the simulation check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
            With objInfo
                If Not Me.InputProfile.Equals(.InputProfile) Then Return False
                If Not Me.OutputProfile.Equals(.OutputProfile) Then Return False
                If Not Me.SimulationProfile.Equals(.SimulationProfile) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Public Property "

        Public Property InputProfile() As CInputProfile
            Get
                Return Me.myInputProfile
            End Get
            Set(ByVal value As CInputProfile)
                Me.myInputProfile = value
            End Set
        End Property

        Public Property OutputProfile() As COutputProfile
            Get
                Return Me.myOutputProfile
            End Get
            Set(ByVal value As COutputProfile)
                Me.myOutputProfile = value
            End Set
        End Property

        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return Me.mySimulationProfile
            End Get
            Set(ByVal value As CSimulationProfile)
                Me.mySimulationProfile = value
            End Set
        End Property

#End Region
    End Class
End Namespace
