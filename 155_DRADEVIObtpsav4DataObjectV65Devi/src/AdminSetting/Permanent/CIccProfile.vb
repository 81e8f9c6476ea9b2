' Groups three color profile settings (input, output and simulation) into one object that can be
' copied and compared as a whole. The constructor creates each part, and each part is copied
' through its own Copy and compared through its own Equals. How deep a copy or comparison goes
' therefore depends on those three methods.
Namespace AdminSetting.Permanent
''' <summary>
''' Icc profile permanentinfoŕÇëŠ
''' </summary>
Public Class CIccProfile
    ''' <summary>Input</summary>
    Private myInputProfile As Parameter.CInputProfile
    ''' <summary>Output</summary>
    Private myOutputProfile As Parameter.COutputProfile
    ''' <summary>Simulation</summary>
    Private mySimulationProfile As Parameter.CSimulationProfile

    ''' <summary>Input</summary>
    Public Property InputProfile() As Parameter.CInputProfile
        Get
            Return myInputProfile
        End Get
        Set(ByVal Value As Parameter.CInputProfile)
            myInputProfile = Value
        End Set
    End Property

    ''' <summary>Output</summary>
    Public Property OutputProfile() As Parameter.COutputProfile
        Get
            Return myOutputProfile
        End Get
        Set(ByVal Value As Parameter.COutputProfile)
            myOutputProfile = Value
        End Set
    End Property

    ''' <summary>Simulation</summary>
    Public Property SimulationProfile() As Parameter.CSimulationProfile
        Get
            Return mySimulationProfile
        End Get
        Set(ByVal Value As Parameter.CSimulationProfile)
            mySimulationProfile = Value
        End Set
    End Property

    ''' <summary>
    ''' RFC XOá
    ''' </summary>
    Public Sub New()
        myInputProfile = New Parameter.CInputProfile
        myOutputProfile = New Parameter.COutputProfile
        mySimulationProfile = New Parameter.CSimulationProfile
    End Sub

    ''' <summary>
    ''' Ě¸R[s[
    ''' </summary>
    Public Function Copy() As CIccProfile
        Dim obj As New CIccProfile()
        With obj
            ' Each profile on the new instance is replaced. The profiles its constructor built are
            ' dropped, so the copy holds only what the three Copy calls return.
            .InputProfile = Me.InputProfile.Copy
            .OutputProfile = Me.OutputProfile.Copy
            .SimulationProfile = Me.SimulationProfile.Copy
        End With

        Return obj
    End Function

    ''' <summary>
    ''' ŰŔČ_ĚăĘmF
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
        With objInfo
            ''Input
            If Me.InputProfile.Equals(.InputProfile) = False Then
                Return False
            End If

            ''Output
            If Me.OutputProfile.Equals(.OutputProfile) = False Then
                Return False
            End If

            ''Simulation
            If Me.SimulationProfile.Equals(.SimulationProfile) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
