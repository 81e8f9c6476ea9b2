' Bundles the input, output and simulation profiles into one settings object. Each profile is
' created in the constructor, replaced by its own Copy in Copy, and compared through its own
' Equals. The three are always handled in the order input, output, simulation.
Namespace AdminSetting.Permanent

    Public Class CIccProfile
        Private myInputProfile As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CInputProfile
        Private myOutputProfile As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COutputProfile
        ''' <summary>
        ''' The three fields are independent; nothing here keeps them consistent with one another.
        ''' </summary>
        Private mySimulationProfile As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CSimulationProfile

#Region "プロパティ"
        Public Property InputProfile() As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CInputProfile)
                myInputProfile = Value
            End Set
        End Property



        Public Property OutputProfile() As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COutputProfile)
                myOutputProfile = Value
            End Set
        End Property

        Public Property SimulationProfile() As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CSimulationProfile)
                mySimulationProfile = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        Public Sub New()
            ' Runs the Object constructor first. The three profiles are then built, so none is
            ' Nothing when Copy or Equals runs.
            MyBase.new()

            myInputProfile = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CInputProfile
            myOutputProfile = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COutputProfile
            mySimulationProfile = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CSimulationProfile
        End Sub
#End Region

#Region "メソッド"
        Public Function Copy() As CIccProfile
            Dim ret As New CIccProfile()

            ' Each profile goes through its own Copy instead of assigning the source reference.
            ' This replaces the defaults the new instance's constructor made.
            ret.InputProfile = Me.InputProfile.Copy()
            ret.OutputProfile = Me.OutputProfile.Copy()
            ret.SimulationProfile = Me.SimulationProfile.Copy()

            Return ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
            Dim target As CIccProfile = objInfo
            ' Comparison stops at the first mismatch. With different input profiles, the output
            ' and simulation profiles are never consulted.
            If Not Me.InputProfile.Equals(target.InputProfile) Then Return False
            If Not Me.OutputProfile.Equals(target.OutputProfile) Then Return False
            ' Returning True needs all three profile comparisons to pass. objInfo must not be
            ' Nothing.
            If Not Me.SimulationProfile.Equals(target.SimulationProfile) Then Return False

            Return True
        End Function

#End Region


    End Class

End Namespace
