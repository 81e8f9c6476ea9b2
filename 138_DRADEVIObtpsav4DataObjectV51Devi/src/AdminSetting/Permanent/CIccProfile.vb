' Groups the input, output and simulation ICC profile settings, each created by a field
' initializer so all three properties start non-Nothing. Copy fills a new instance with each
' profile's own Copy. Equals checks the three profiles in that order and returns False at the
' first one that differs. The properties accept any object, and a Nothing profile on this side
' makes Copy and Equals throw.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' ICCプロファイル
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIccProfile
        '生情報：入力プロファイル
        Private myInputProfile As New CInputProfile
        '生情報：出力プロファイル
        Private myOutputProfile As New COutputProfile
        '生情報：シミュレーションプロファイル
        Private mySimulationProfile As New CSimulationProfile

        ''' <summary>
        ''' 生情報：入力プロファイル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InputProfile() As CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal value As CInputProfile)
                myInputProfile = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：出力プロファイル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputProfile() As COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal value As COutputProfile)
                myOutputProfile = value
            End Set
        End Property

        ''' <summary>
        ''' 生情報：シミュレーションプロファイル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal value As CSimulationProfile)
                mySimulationProfile = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CIccProfile
            Dim objInfo As New CIccProfile
            With objInfo
                ' Each profile is passed through its own Copy instead of being assigned by
                ' reference.
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With
            ' The result is set before the local is cleared, so clearing objInfo below does not
            ' affect what the caller receives.
            Copy = objInfo

            objInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
            With objInfo
                ' The checks stop at the first mismatch, so a differing input profile means the
                ' output and simulation profiles are not compared.
                If Not Me.InputProfile.Equals(.InputProfile) Then Return False
                If Not Me.OutputProfile.Equals(.OutputProfile) Then Return False
                If Not Me.SimulationProfile.Equals(.SimulationProfile) Then Return False
            End With
            ' Clearing the ByVal parameter changes nothing for the caller.
            objInfo = Nothing

            Equals = True
        End Function
    End Class
End Namespace
