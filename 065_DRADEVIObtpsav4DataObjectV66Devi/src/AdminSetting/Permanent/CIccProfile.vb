' Groups three colour profile settings: input, output and simulation, each created in the
' constructor. Copy builds a new instance and replaces each profile with that profile's own Copy.
' Equals checks input, then output, then simulation, and returns False at the first mismatch.
' Every method dereferences the three members, so none of them may be Nothing when Copy or Equals
' runs.
Option Explicit On
Option Strict On


Namespace AdminSetting.Permanent
    ''' <summary>ICCプロファイルの設定状態</summary>
    Public Class CIccProfile
#Region "Member"
        ''' <summary>入力プロファイル設定</summary>
        Private myInputProfile As Parameter.CInputProfile
        ''' <summary>出力プロファイル設定</summary>
        Private myOutputProfile As Parameter.COutputProfile
        ''' <summary>シミュレーションプロファイル設定</summary>
        Private mySimulationProfile As Parameter.CSimulationProfile
#End Region

#Region "Property"
        ''' <summary>
        ''' 入力プロファイル
        ''' </summary>
        Public Property InputProfile() As Parameter.CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal value As Parameter.CInputProfile)
                myInputProfile = value
            End Set
        End Property

        ''' <summary>
        ''' 出力プロファイル
        ''' </summary>
        Public Property OutputProfile() As Parameter.COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal value As Parameter.COutputProfile)
                myOutputProfile = value
            End Set
        End Property

        ''' <summary>
        ''' シミュレーションプロファイル
        ''' </summary>
        Public Property SimulationProfile() As Parameter.CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal value As Parameter.CSimulationProfile)
                mySimulationProfile = value
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            MyClass.InputProfile = New Parameter.CInputProfile       '入力プロファイル
            MyClass.OutputProfile = New Parameter.COutputProfile      '出力プロファイル
            MyClass.SimulationProfile = New Parameter.CSimulationProfile 'シミュレーションプロファイル
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CIccProfile</returns>
        Public Function Copy() As CIccProfile
            ' New first creates three default profiles, which the With block then replaces with
            ' copies of this instance's profiles.
            Dim result As New CIccProfile
            With result
                .InputProfile = MyClass.InputProfile.Copy         '入力プロファイル
                .OutputProfile = MyClass.OutputProfile.Copy       '出力プロファイル
                .SimulationProfile = MyClass.SimulationProfile.Copy 'シミュレーションプロファイル
            End With
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
            With objInfo
                ' Each comparison uses the nested class's Equals. objInfo must not be Nothing, or
                ' the first member access throws.
                If MyClass.InputProfile.Equals(.InputProfile) = False Then    '入力プロファイル
                    Return False
                End If
                If MyClass.OutputProfile.Equals(.OutputProfile) = False Then  '出力プロファイル
                    Return False
                End If
                ' The simulation profile is compared last, so it is reached only when input and
                ' output already matched.
                If MyClass.SimulationProfile.Equals(.SimulationProfile) = False Then
                    Return False
                End If
            End With
            ' True only when all three profiles matched.
            Return True
        End Function

#End Region
    End Class
End Namespace
