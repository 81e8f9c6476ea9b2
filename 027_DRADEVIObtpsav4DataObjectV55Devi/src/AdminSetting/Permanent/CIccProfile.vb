' Groups three profile settings, input, output and simulation, as nested objects created when the
' instance is constructed. Copy builds a new instance and replaces each member with that member's
' own Copy. Equals checks input, then output, then simulation, and returns False at the first
' member whose own Equals fails.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    Public Class CIccProfile

#Region "任意変数"
        ''' <summary>
        ''' All three profiles exist from construction so that Copy and Equals can call into them
        ''' without null checks. A Nothing assigned through a property breaks both methods.
        ''' </summary>
        Private myInputProfile As New CInputProfile
        Private myOutputProfile As New COutputProfile
        Private mySimulationProfile As New CSimulationProfile
#End Region

#Region "任意プロパティ"
        Public Property InputProfile() As CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal Value As CInputProfile)
                myInputProfile = Value
            End Set
        End Property

        Public Property OutputProfile() As COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal Value As COutputProfile)
                myOutputProfile = Value
            End Set
        End Property

        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal Value As CSimulationProfile)
                mySimulationProfile = Value
            End Set
        End Property

#End Region

#Region "任意メソッド"
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccProfile
            Dim packClone As New CIccProfile

            With packClone
                ' Each profile goes through its own Copy, so the clone does not hold this
                ' instance's profile objects by reference.
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With
            Return packClone
        End Function

        ''' <summary>
        ''' Equals 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
            Dim CommoninfoDest As CIccProfile = objInfo

            ' objInfo must not be Nothing. Equality of each profile is left entirely to that
            ' profile type's Equals.
            If Not (Me.InputProfile.Equals(CommoninfoDest.InputProfile)) Then Return False
            If Not (Me.OutputProfile.Equals(CommoninfoDest.OutputProfile)) Then Return False
            If Not (Me.SimulationProfile.Equals(CommoninfoDest.SimulationProfile)) Then Return False
            Return True
        End Function

#End Region

    End Class
End Namespace
