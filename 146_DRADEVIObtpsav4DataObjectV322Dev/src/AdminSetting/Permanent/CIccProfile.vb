' Groups three colour-profile settings, input, output and simulation, each held as its own nested
' object, and clones or compares them together. Copy fills a fresh instance with each profile's
' own Copy. Equals checks input, then output, then simulation, and returns False at the first
' profile whose Equals says no. All three start as new instances. Copy and Equals need that,
' because they call into each profile without a Nothing check.
Namespace AdminSetting.Permanent
''' <summary>
''' CIccProfileの概要の説明です
''' </summary>
Public Class CIccProfile
#Region "Member"
    ''' <summary>入力プロファイル</summary>
    Private myInputProfile As New Parameter.CInputProfile

    ''' <summary>出力プロファイル</summary>
    Private myOutputProfile As New Parameter.COutputProfile

    ''' <summary>シミュレーションプロファイル</summary>
    Private mySimulationProfile As New Parameter.CSimulationProfile

#End Region

#Region "Property"
    ''' <summary>入力プロファイル</summary>
    Public Property InputProfile() As Parameter.CInputProfile
        Get
            Return myInputProfile
        End Get
        Set(ByVal Value As Parameter.CInputProfile)
            myInputProfile = Value
        End Set
    End Property

    ''' <summary>出力プロファイル</summary>
    Public Property OutputProfile() As Parameter.COutputProfile
        Get
            Return myOutputProfile
        End Get
        Set(ByVal Value As Parameter.COutputProfile)
            myOutputProfile = Value
        End Set
    End Property

    ''' <summary>シミュレーションプロファイル</summary>
    Public Property SimulationProfile() As Parameter.CSimulationProfile
        Get
            Return mySimulationProfile
        End Get
        Set(ByVal Value As Parameter.CSimulationProfile)
            ' This setter and the two above keep the caller's reference as it is. Setting any of
            ' them to Nothing would make Copy and Equals throw a NullReferenceException.
            mySimulationProfile = Value
        End Set
    End Property

#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CIccProfileオブジェクト</returns>
    Public Function Copy() As CIccProfile
        ' All three profiles are replaced below, so none of the fresh instance's initial profiles
        ' survive into the clone.
        Dim objInfo As New CIccProfile
        With objInfo
            .InputProfile = Me.InputProfile.Copy
            .OutputProfile = Me.OutputProfile.Copy
            .SimulationProfile = Me.SimulationProfile.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCIccProfileオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
        With objInfo
            If Me.InputProfile.Equals(.InputProfile) = False Then
                Return False
            End If
            If Me.OutputProfile.Equals(.OutputProfile) = False Then
                Return False
            End If
            If Me.SimulationProfile.Equals(.SimulationProfile) = False Then
                Return False
            End If
        End With
        Return True
    End Function

#End Region

End Class
End Namespace
