' Groups three colour profile records, one each for input, output and simulation, all created
' where they are declared. Copy fills a new instance with each profile's own Copy result. Equals
' compares the three in that order and stops at the first mismatch. The class keeps no state
' beyond these three references.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports ex = DRADEVIO.bt.psa.v4.Exception.ExceptionManager

Namespace AdminSetting.Permanent
    Public Class CIccProfile


        ''' <summary>
        ''' 入力設定したプロファイル情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property InputProfile() As CInputProfile
            Get
                Return Me.myInputProfile
            End Get
            Set(ByVal value As CInputProfile)
                Me.myInputProfile = value
            End Set
        End Property

        ''' <summary>
        ''' Field initializers run when the constructor starts, even though this field is declared
        ''' after its property, so all three profiles exist before any property is read.
        ''' </summary>
        Private myInputProfile As New CInputProfile


        ''' <summary>
        ''' 出力設定したプロファイル情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OutputProfile() As COutputProfile
            Get
                Return Me.myOutputProfile
            End Get
            Set(ByVal value As COutputProfile)
                Me.myOutputProfile = value
            End Set
        End Property

        Private myOutputProfile As New COutputProfile

        ''' <summary>
        ''' シミュレーション設定したプロファイル情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return Me.mySimulationProfile
            End Get
            Set(ByVal value As CSimulationProfile)
                Me.mySimulationProfile = value
            End Set
        End Property

        Private mySimulationProfile As New CSimulationProfile

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccProfile
            ' This new instance starts with its own three default profiles, which the assignments
            ' below replace.
            Dim myObject As New CIccProfile

            '自己のコピーを作成する。
            With myObject
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' インスタンスの同一チェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean

            ' objInfo and this instance's three profiles must not be Nothing, because their
            ' members and Equals methods are called directly.
            Dim myObject As CIccProfile = objInfo

            With myObject
                If Me.InputProfile.Equals(.InputProfile) = False Then
                    Return False
                End If

                If Me.OutputProfile.Equals(.OutputProfile) = False Then
                    Return False
                End If

                ' Simulation is checked last, so it is compared only when input and output have
                ' already matched.
                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then
                    Return False
                End If
            End With
            ' True only when all three profile comparisons returned True.
            Return True

        End Function


    End Class
End Namespace
