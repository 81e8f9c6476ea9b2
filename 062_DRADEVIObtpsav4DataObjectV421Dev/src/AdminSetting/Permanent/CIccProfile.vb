' Groups three profile objects (input, output and simulation), each created in the constructor.
' Copy builds a new CIccProfile and fills it with each child's Copy. Equals asks each child in
' turn and stops at the first one that reports a difference. The class holds no other state, so
' both operations depend entirely on the three child types.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CIccProfile

#Region "メンバー"
        Private myInputProfile As CInputProfile
        Private myOutputProfile As COutputProfile
        Private mySimulationProfile As CSimulationProfile

#End Region

#Region "Public"

#Region "Property"

        Public Property InputProfile() As CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal Value As CInputProfile)
                myInputProfile = Value
            End Set
        End Property

        Public Property OutputProfile() As COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal Value As COutputProfile)
                myOutputProfile = Value
            End Set
        End Property

        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal Value As CSimulationProfile)
                mySimulationProfile = Value
            End Set
        End Property

#End Region

#End Region

#Region "コンストラクタ"
        Public Sub New()

            ' All three are created here so that Copy and Equals can call into each of them
            ' without a Nothing check.
            myInputProfile = New CInputProfile()
            myOutputProfile = New COutputProfile()
            mySimulationProfile = New CSimulationProfile()

        End Sub

#End Region

#Region "Method"

        ''' <summary>Copy本体</summary>
        Public Function Copy() As CIccProfile

            Dim objInfo As New CIccProfile
            With objInfo

                ' The order of these three calls does not matter, since each sets a separate
                ' property. Each one replaces a default that the new instance's constructor made.
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy

            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 順次比較するメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean

            With objInfo
                ' Profiles are checked input first, then output, then simulation. A difference in
                ' the input profile returns before the other two are compared.
                If Not Me.InputProfile.Equals(.InputProfile) Then Return False
                If Not Me.OutputProfile.Equals(.OutputProfile) Then Return False
                If Not Me.SimulationProfile.Equals(.SimulationProfile) Then Return False
            End With

            ' Reached only when all three children report equal.
            Return True
        End Function

#End Region

    End Class
End Namespace
