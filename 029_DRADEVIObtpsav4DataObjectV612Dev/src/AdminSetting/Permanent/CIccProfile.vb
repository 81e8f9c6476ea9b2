' Groups the ICC profile settings: input, output and simulation profiles, each held as its own
' object. Copy builds a new instance from each profile's own Copy. Equals checks the three
' profiles in that order and returns False at the first one whose Equals fails.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CIccProfile

#Region "メンバ変数"
        ''' <summary>
        ''' インプットプロファイル設定
        ''' </summary>
        Private myInputProfile As New CInputProfile
        ''' <summary>
        ''' アウトプットプロファイル設定
        ''' </summary>
        Private myOutputProfile As New COutputProfile
        ''' <summary>
        ''' シミュレーションプロファイル設定
        ''' </summary>
        Private mySimulationProfile As New CSimulationProfile
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' インプットプロファイル設定
        ''' </summary>
        Public Property InputProfile() As CInputProfile
            Get
                ' Returns the held profile object, so edits through it change this setting.
                Return myInputProfile
            End Get
            Set(value As CInputProfile)
                myInputProfile = value
            End Set
        End Property
        ''' <summary>
        ''' アウトプットプロファイル設定
        ''' </summary>
        Public Property OutputProfile() As COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(value As COutputProfile)
                ' Stores the reference as given; Copy and Equals call methods on it, so it must
                ' not be Nothing when they run.
                myOutputProfile = value
            End Set
        End Property
        ''' <summary>
        ''' シミュレーションプロファイル設定
        ''' </summary>
        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(value As CSimulationProfile)
                mySimulationProfile = value
            End Set
        End Property
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピーの作成を行います
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccProfile
            Dim obj As New CIccProfile
            With obj
                ' Each of the three profiles is taken from its own Copy, so the new instance does
                ' not share their references.
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With
            Return obj
            obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
            ' objInfo and all three of this object's profiles must not be Nothing.
            With objInfo
                If Me.InputProfile.Equals(.InputProfile) = False Then Return False
                If Me.OutputProfile.Equals(.OutputProfile) = False Then Return False
                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then Return False
            End With
            ' Reached only when all three profiles matched.
            Return True
        End Function
#End Region

    End Class
End Namespace
