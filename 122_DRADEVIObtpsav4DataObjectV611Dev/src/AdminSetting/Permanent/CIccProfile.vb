' Bundles three color profile settings, input, output and simulation, into one administrator
' object. Copy builds a new instance whose three members come from each profile's own Copy. Equals
' compares the three in that order through their own Equals and returns False at the first
' mismatch.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' ＩＣＣプロファイル設定
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CIccProfile
#Region " フィールド "
        ''' <summary>
        ''' All three profiles are created eagerly, so a freshly constructed instance can be copied
        ''' or compared at once; Copy and Equals call into each member without a Nothing check.
        ''' </summary>
        Private myInputProfile As New Parameter.CInputProfile '入力プロファイル
        Private myOutputProfile As New Parameter.COutputProfile '出力プロファイル
        Private mySimulationProfile As New Parameter.CSimulationProfile 'シュミレーションプロファイル
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' 入力プロファイル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property InputProfile() As Parameter.CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal Value As Parameter.CInputProfile)
                myInputProfile = Value
            End Set
        End Property
        ''' <summary>
        ''' 出力プロファイル
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OutputProfile() As Parameter.COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal Value As Parameter.COutputProfile)
                myOutputProfile = Value
            End Set
        End Property
        ''' <summary>
        ''' シュミレーションプロファイル 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SimulationProfile() As Parameter.CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal Value As Parameter.CSimulationProfile)
                mySimulationProfile = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ "
        '機能：インスタンス作成時の初期処理
        '引数：なし
        '戻値：なし	
        '作成：2013/xx/xx
        '更新：
        Public Sub New()
            MyBase.New()

        End Sub
#End Region

#Region " コピー "
        '機能：コピーの作成をする
        '引数：なし
        '戻値：コピー結果
        '作成：2013/xx/xx	
        '更新：
        Public Function Copy() As CIccProfile
            Dim objCopy As New CIccProfile

            With objCopy
                ' Each profile is set from the result of its own Copy instead of the reference
                ' held here.
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With

            ' Assigning to the function name returns objCopy; clearing the local afterwards leaves
            ' the returned object intact.
            Copy = objCopy
            objCopy = Nothing
        End Function
#End Region

#Region " 比較 "
        '機能：比較を返す
        '引数：比較対象
        '戻値：True・・・同じ内容　False・・・異なる内容
        '作成：2013/xx/xx	
        '更新：
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean

            ' objInfo must not be Nothing, because reading its members would raise
            ' NullReferenceException.
            With objInfo
                If Me.InputProfile.Equals(.InputProfile) = False Then Return False
                If Me.OutputProfile.Equals(.OutputProfile) = False Then Return False
                ' The simulation profile is compared only when input and output already matched.
                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then Return False
            End With

            ' Reached only when all three profiles matched.
            Equals = True

        End Function

#End Region

    End Class

End Namespace
