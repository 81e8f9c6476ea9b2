Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>class contains all setting info for ICCProfile </summary>
    Public Class CIccProfile

        ''' <summary>
        ''' The input, output and simulation profiles are all created with the instance, so Copy and
        ''' Equals work on a new object. Setting any of them to Nothing makes both throw.
        ''' </summary>
        Private myInputProfile As New CInputProfile
        Private myOutputProfile As New COutputProfile
        Private mySimulationProfile As New CSimulationProfile


        ''' <summary> ICCProfile details all setting info for Input Profile </summary>
        Public Property InputProfile() As CInputProfile
            Get
                Return Me.myInputProfile
            End Get
            Set(ByVal value As CInputProfile)
                Me.myInputProfile = value
            End Set
        End Property

        ''' <summary> ICCProfile details all setting info for Output Profile </summary>
        Public Property OutputProfile() As COutputProfile
            Get
                Return Me.myOutputProfile
            End Get
            Set(ByVal value As COutputProfile)
                Me.myOutputProfile = value
            End Set
        End Property

        ''' <summary> ICCProfile details all setting info for Simulation Profile </summary>
        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return Me.mySimulationProfile
            End Get
            Set(ByVal value As CSimulationProfile)
                Me.mySimulationProfile = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccProfile
            Dim cls As New CIccProfile
            With cls
                ' Each profile is copied through its own Copy instead of sharing the reference.
                .InputProfile = Me.InputProfile.Copy()
                .OutputProfile = Me.OutputProfile.Copy()
                .SimulationProfile = Me.SimulationProfile.Copy()
            End With
            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
            With objInfo
                ' Profiles are checked in the order input, output, simulation, and the first
                ' difference returns False. objInfo must not be Nothing.
                If (Not Me.InputProfile.Equals(.InputProfile)) Then
                    Return False
                ElseIf (Not Me.OutputProfile.Equals(.OutputProfile)) Then
                    Return False
                ElseIf (Not Me.SimulationProfile.Equals(.SimulationProfile)) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
