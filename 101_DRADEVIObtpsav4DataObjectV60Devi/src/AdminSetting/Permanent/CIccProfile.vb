' Bundles three profile objects, input, output and simulation, each created with the instance.
' Copy fills a new instance with what each part's own Copy returns, replacing the defaults its
' constructor made, and Equals compares the parts in the order input, output, simulation,
' returning False at the first that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CIccProfile

        Private myInputProfile As New CInputProfile
        Public Property InputProfile() As CInputProfile
            Get
                Return Me.myInputProfile
            End Get

            Set(ByVal Value As CInputProfile)
                Me.myInputProfile = Value
            End Set
        End Property


        Private myOutputProfile As New COutputProfile
        Public Property OutputProfile() As COutputProfile
            Get
                Return Me.myOutputProfile
            End Get
            Set(ByVal Value As COutputProfile)
                Me.myOutputProfile = Value
            End Set
        End Property

        Private mySimulationProfile As New CSimulationProfile
        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return Me.mySimulationProfile
            End Get
            Set(ByVal Value As CSimulationProfile)
                Me.mySimulationProfile = Value
            End Set
        End Property

        Public Sub New()

        End Sub


        Public Function Copy() As CIccProfile
            Dim getCls As New CIccProfile
            With getCls
                ' Each of the three parts must be set for this to work; a part set to Nothing
                ' makes its Copy call raise NullReferenceException.
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With
            Return getCls
        End Function

        ''' <summary>
        ''' Calls made through an Object-typed reference bypass this overload and use Object.Equals,
        ''' which compares references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean

            With objInfo
                ' Input is checked first; if it differs, the output and simulation parts are not
                ' examined.
                If Me.InputProfile.Equals(.InputProfile) = False Then
                    Return False
                End If

                If Me.OutputProfile.Equals(.OutputProfile) = False Then
                    Return False
                End If

                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then
                    Return False
                End If

                Return True
            End With
        End Function

    End Class

End Namespace
