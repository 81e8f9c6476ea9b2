' Groups three colour profile settings, input, output and simulation, each held as its own
' parameter object. All three start as fresh instances. Copy builds a new CIccProfile from each
' member's own Copy. The Equals overload compares them in the order input, output, simulation and
' stops at the first that differs.
Namespace AdminSetting.Permanent
    Public Class CIccProfile

#Region "#Private Field Area"

        ''' <summary>
        ''' The three profiles are independent members; none is derived from another, and replacing
        ''' one through its setter leaves the other two untouched.
        ''' </summary>
        Private myInputProfile As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CInputProfile
        Private myOutputProfile As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COutputProfile
        Private mySimulationProfile As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSimulationProfile

#End Region

#Region "#Property Area"

        Public Property InputProfile() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CInputProfile)
                myInputProfile = Value
            End Set
        End Property

        Public Property OutputProfile() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COutputProfile)
                myOutputProfile = Value
            End Set
        End Property

        Public Property SimulationProfile() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CSimulationProfile)
                mySimulationProfile = Value
            End Set
        End Property

#End Region

#Region "#Function Area"

        ''' <summary>
        ''' Each of the three calls throws if that member has been set to Nothing, so all three must
        ''' be present before copying.
        ''' </summary>
        Public Function Copy() As CIccProfile
            Dim objTarget As New CIccProfile()
            With objTarget
                .InputProfile = Me.InputProfile.Copy()
                .OutputProfile = Me.OutputProfile.Copy()
                .SimulationProfile = Me.SimulationProfile.Copy()

            End With
            Return objTarget
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, and objInfo must not be Nothing. If
        ''' InputProfile differs, OutputProfile and SimulationProfile are not compared at all.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean

            With objInfo
                If Not (Me.InputProfile.Equals(.InputProfile)) Then
                    Return False
                End If
                If Not (Me.OutputProfile.Equals(.OutputProfile)) Then
                    Return False
                End If
                If Not (Me.SimulationProfile.Equals(.SimulationProfile)) Then
                    Return False
                End If
            End With

            ' Reached only when all three profiles matched.
            Return True
        End Function

#End Region


    End Class
End Namespace
