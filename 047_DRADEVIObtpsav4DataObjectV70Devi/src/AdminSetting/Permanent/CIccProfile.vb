' Groups the input, output and simulation profile settings, each starting as a new object. Copy
' fills a new instance from each profile's own Copy. Equals checks input, then output, then
' simulation, and returns False at the first difference.
Namespace AdminSetting.Permanent

    Public Class CIccProfile
        Private myInputProfile As New Parameter.CInputProfile
        Private myOutputProfile As New Parameter.COutputProfile
        Private mySimulationProfile As New Parameter.CSimulationProfile

        Public Property InputProfile() As Parameter.CInputProfile
            Get
                Return Me.myInputProfile
            End Get
            Set(ByVal value As Parameter.CInputProfile)
                Me.myInputProfile = value
            End Set
        End Property

        Public Property OutputProfile() As Parameter.COutputProfile
            Get
                Return Me.myOutputProfile
            End Get
            Set(ByVal value As Parameter.COutputProfile)
                Me.myOutputProfile = value
            End Set
        End Property

        Public Property SimulationProfile() As Parameter.CSimulationProfile
            Get
                Return Me.mySimulationProfile
            End Get
            Set(ByVal value As Parameter.CSimulationProfile)
                Me.mySimulationProfile = value
            End Set
        End Property

        ''' <summary>
        ''' A new CIccProfile already holds three fresh profiles from its field initialisers. These
        ''' assignments replace them with the Copy results, so those first objects are dropped.
        ''' </summary>
        Public Function Copy() As CIccProfile
            Dim objWkCIccProfile As New CIccProfile
            objWkCIccProfile.InputProfile = Me.InputProfile.Copy
            objWkCIccProfile.OutputProfile = Me.OutputProfile.Copy
            objWkCIccProfile.SimulationProfile = Me.SimulationProfile.Copy
            Return objWkCIccProfile
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean

            With objInfo
                ' Overloads rather than overrides Object.Equals, so a call through an Object-typed
                ' reference uses reference equality instead. objInfo must not be Nothing.
                If Not Me.InputProfile.Equals(.InputProfile) Then Return False
                If Not Me.OutputProfile.Equals(.OutputProfile) Then Return False
                If Not Me.SimulationProfile.Equals(.SimulationProfile) Then Return False
                Return True
            End With

        End Function
    End Class
End Namespace
