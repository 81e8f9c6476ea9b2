' Groups three profile settings: input, output and simulation. Each is created with the instance,
' and Copy fills a new instance with each profile's own Copy result. Equals compares them in the
' order input, output, simulation and returns False at the first difference.
Namespace AdminSetting.Permanent
Public Class CIccProfile

#Region "Member Variable"

    ''' <summary>
    ''' Created with New in the declarations, so a fresh object, including the one Copy starts from,
    ''' already holds all three profiles.
    ''' </summary>
    Private myInputProfile As New Parameter.CInputProfile
    Private myOutputProfile As New Parameter.COutputProfile
    Private mySimulationProfile As New Parameter.CSimulationProfile

#End Region

#Region "Public Properties"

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

#End Region

#Region "Public Function"

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Copy()
    '機能/目的      : オブジェクトの複製を作成する。
    '               : 
    '引数　　　　　 : なし
    '               : 
    '戻り値         : CIccProfile クローン
    '------------------------------------------------------------------------------------------------
    Public Function Copy() As CIccProfile
        Dim _NewObj As CIccProfile = New CIccProfile()
        ' Each profile's Copy result replaces the default made by the new instance; the three
        ' assignments do not depend on one another's order.
        _NewObj.InputProfile = Me.InputProfile.Copy()
        _NewObj.OutputProfile = Me.OutputProfile.Copy()
        _NewObj.SimulationProfile = Me.SimulationProfile.Copy()

        Return _NewObj
    End Function

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CIccProfile)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CIccProfile 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
        ' objInfo must not be Nothing, and none of Me's three profiles may be Nothing, since
        ' Equals is called on each of them.
        Dim _objInfo As CIccProfile = objInfo

        If Not Me.InputProfile.Equals(_objInfo.InputProfile) Then Return False
        If Not Me.OutputProfile.Equals(_objInfo.OutputProfile) Then Return False
        ' Reached only when the input and output profiles already match.
        If Not Me.SimulationProfile.Equals(_objInfo.SimulationProfile) Then Return False

        _objInfo = Nothing
        Return True
    End Function

#End Region

End Class
End Namespace
