' Groups the input, output and simulation ICC profile settings into one object. The constructor
' creates all three, so none starts as Nothing. Copy builds a new instance and replaces each
' profile with that profile's own Copy. Equals compares input, then output, then simulation, and
' returns False at the first mismatch. Everything beyond these steps happens inside the three
' profile types.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' ICCプロファイル情報

    Public Class CIccProfile
        'ICCプロファイルリスト

#Region "Property(Native)"

        Private myInputProfile As CInputProfile
        Public Property InputProfile() As CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal value As CInputProfile)
                myInputProfile = value
            End Set
        End Property

        Private myOutputProfile As COutputProfile
        Public Property OutputProfile() As COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal value As COutputProfile)
                myOutputProfile = value
            End Set
        End Property

        Private mySimulationProfile As CSimulationProfile
        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal value As CSimulationProfile)
                mySimulationProfile = value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Any profile left as Nothing would make Copy and Equals throw, because both call methods
        ''' on every profile without checking for Nothing.
        ''' </summary>
        Public Sub New()
            'Input Profile
            InputProfile = New CInputProfile
            'Output Profile
            OutputProfile = New COutputProfile
            'Simulation Profile
            SimulationProfile = New CSimulationProfile
        End Sub

        ' オブジェクト複製

        Public Function Copy() As CIccProfile

            ' The three profiles created by this constructor call are replaced right away by
            ' copies of this instance's profiles.
            Dim objNew As CIccProfile = New CIccProfile
            With objNew
                'Input Profile
                .InputProfile = InputProfile.Copy
                'Output Profile
                .OutputProfile = OutputProfile.Copy
                'Simulation Profile
                .SimulationProfile = SimulationProfile.Copy
            End With
            Return objNew

        End Function


        ''' <summary>
        ''' Needs a non-Nothing argument. The order of the checks decides only which profile ends
        ''' the comparison, not the result.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean

            With objInfo
                'Input Profile
                If Not InputProfile.Equals(.InputProfile) Then
                    Return False
                End If
                'Output Profile
                If Not OutputProfile.Equals(.OutputProfile) Then
                    Return False
                End If

                'Simulation Profile
                If Not SimulationProfile.Equals(.SimulationProfile) Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
