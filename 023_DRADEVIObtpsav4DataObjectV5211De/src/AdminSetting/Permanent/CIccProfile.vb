' Groups the three color management profile settings, input, output and simulation, into one
' object. The constructor creates all three. Copy builds a new object and replaces each profile
' with that profile's own Copy. Equals compares the profiles one by one and stops at the first
' difference. Each step delegates to the profile classes, so their Copy and Equals decide how deep
' the copy and the comparison go.
Namespace AdminSetting.Permanent
    Public Class CIccProfile

#Region "コンストラクタ"
        Sub New()
            Me.InputProfile = New Parameter.CInputProfile
            Me.OutputProfile = New Parameter.COutputProfile
            Me.SimulationProfile = New Parameter.CSimulationProfile
        End Sub

#End Region

#Region " Generic Functions "

        '-------------------------------------------------------
        ' Purpose:	コピーを作成する
        ' Inputs:	void
        ' Outputs:  オブジェクト
        '--------------------------------------------------------
        Public Function Copy() As CIccProfile
            ' The three profiles created by this constructor call are discarded as each one is
            ' replaced below with the source's copy.
            Dim objInfo As New CIccProfile()
            With objInfo

                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy

            End With
            Return objInfo
        End Function

        '-------------------------------------------------------
        ' Purpose:	比較
        ' Inputs:	比較対象のオブジェクト
        ' Outputs:  結果
        '--------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
            ' Checks run input, output, then simulation, and return False at the first mismatch. A
            ' Nothing objInfo, or a Nothing profile on this object, throws NullReferenceException.
            With objInfo
                If Not Me.InputProfile.Equals(.InputProfile) Then Return False
                If Not Me.OutputProfile.Equals(.OutputProfile) Then Return False
                If Not Me.SimulationProfile.Equals(.SimulationProfile) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " プロパティ "
        ''' <summary>カラーマネージメント・入力プロファイル設定</summary>
        Public Property InputProfile() As Parameter.CInputProfile
            Set(ByVal value As Parameter.CInputProfile)
                myInputProfile = value
            End Set
            Get
                Return myInputProfile
            End Get
        End Property
        Private myInputProfile As Parameter.CInputProfile

        ''' <summary>カラーマネージメント・出力プロファイル設定</summary>
        Public Property OutputProfile() As Parameter.COutputProfile
            Set(ByVal value As Parameter.COutputProfile)
                myOutputProfile = value
            End Set
            Get
                Return myOutputProfile
            End Get
        End Property
        Private myOutputProfile As Parameter.COutputProfile

        ''' <summary>カラーマネージメント・シミュレーションプロファイル設定</summary>
        Public Property SimulationProfile() As Parameter.CSimulationProfile
            Set(ByVal value As Parameter.CSimulationProfile)
                mySimulationProfile = value
            End Set
            Get
                Return mySimulationProfile
            End Get
        End Property
        Private mySimulationProfile As Parameter.CSimulationProfile

#End Region

    End Class


End Namespace
