' Groups the input, output and simulation profile settings as three nested objects, each created
' with the instance so none is Nothing by default. Copy builds a new holder from each part's own
' Copy. Equals checks the parts in the order input, output, simulation and stops at the first one
' whose Equals reports a difference.
Namespace AdminSetting.Permanent
Public Class CIccProfile
    Private myInputProfile As New Parameter.CInputProfile
    Private myOutputProfile As New Parameter.COutputProfile
    Private mySimulationProfile As New Parameter.CSimulationProfile

    Public Property InputProfile() As Parameter.CInputProfile
        Get
            Return myInputProfile
        End Get
        Set(ByVal Value As Parameter.CInputProfile)
            myInputProfile = Value
        End Set
    End Property
    Public Property OutputProfile() As Parameter.COutputProfile
        Get
            Return myOutputProfile
        End Get
        Set(ByVal Value As Parameter.COutputProfile)
            myOutputProfile = Value
        End Set
    End Property
    Public Property SimulationProfile() As Parameter.CSimulationProfile
        Get
            Return mySimulationProfile
        End Get
        Set(ByVal Value As Parameter.CSimulationProfile)
            mySimulationProfile = Value
        End Set
    End Property

    Public Function Copy() As CIccProfile
        Dim objCopy As New CIccProfile

        With objCopy
            .InputProfile = Me.InputProfile.Copy
            .OutputProfile = Me.OutputProfile.Copy
            .SimulationProfile = Me.SimulationProfile.Copy
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' objInfo and all three of Me's profiles must be non-null, since each is dereferenced before
    ''' comparison. A mismatch in InputProfile returns False without evaluating the other two.
    ''' </summary>
    Public Function Equals(objInfo As CIccProfile) As Boolean
        With Me
            If Not .InputProfile.Equals(objInfo.InputProfile) Then
                Return False
            ElseIf Not .OutputProfile.Equals(objInfo.OutputProfile) Then
                Return False
            ElseIf Not .SimulationProfile.Equals(objInfo.SimulationProfile) Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
