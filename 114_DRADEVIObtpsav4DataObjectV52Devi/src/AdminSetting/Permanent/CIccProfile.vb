Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Permanent - Click ICC Profile on Machine - Color Matching menu.
''' </summary>
Public Class CIccProfile

#Region "Members"
    ''' <summary>
    ''' All three profiles are created up front so Copy and Equals can call into them. Replacing any
    ''' of them with Nothing makes both fail.
    ''' </summary>
    Private myInputProfile As New CInputProfile
    Private myOutputProfile As New COutputProfile
    Private mySimulationProfile As New CSimulationProfile
#End Region

    ''' <summary>
    ''' Input Profile
    ''' </summary>
    Public Property InputProfile() As CInputProfile
        Get
            Return myInputProfile
        End Get
        Set(ByVal Value As CInputProfile)
            myInputProfile = Value
        End Set
    End Property

    ''' <summary>
    ''' Output Profile
    ''' </summary>
    Public Property OutputProfile() As COutputProfile
        Get
            Return myOutputProfile
        End Get
        Set(ByVal Value As COutputProfile)
            myOutputProfile = Value
        End Set
    End Property

    ''' <summary>
    ''' Simulation Profile
    ''' </summary>
    Public Property SimulationProfile() As CSimulationProfile
        Get
            Return mySimulationProfile
        End Get
        Set(ByVal Value As CSimulationProfile)
            mySimulationProfile = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instances of [CIccProfile].
    ''' </summary>
    ''' <returns>CIccProfile</returns>
    Public Function Copy() As CIccProfile
        Dim objCopy As New CIccProfile

        With objCopy
            ' Each profile goes through its own Copy instead of being shared by reference with
            ' this instance.
            .InputProfile = InputProfile.Copy()
            .OutputProfile = OutputProfile.Copy()
            .SimulationProfile = SimulationProfile.Copy()
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Compare the current [CIccProfile] with another [CIccProfile].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
        ' Stops at the first differing profile, checked in the order input, output, simulation.
        ' objInfo must not be Nothing.
        With objInfo
            'Input Profile.
            If Not Me.InputProfile.Equals(.InputProfile) Then
                Return False
            End If

            'Output Profile.
            If Not Me.OutputProfile.Equals(.OutputProfile) Then
                Return False
            End If

            'Simulation Profile.
            If Not Me.SimulationProfile.Equals(.SimulationProfile) Then
                Return False
            End If

        End With
        Return True
    End Function
End Class
End Namespace
