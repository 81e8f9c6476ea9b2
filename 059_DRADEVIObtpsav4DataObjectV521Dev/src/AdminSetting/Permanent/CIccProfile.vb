' Bundles input, output and simulation ICC profile settings, each created with its default
' constructor. Copy builds a new instance and replaces each default member with the result of that
' member's own Copy. Equals compares the three members in the order input, output, simulation and
' stops at the first one that differs.
Imports System


Namespace AdminSetting.Permanent

    ''' <summary>ICC Profideクラス</summary>
    Public Class CIccProfile

#Region "Member Variable"
        ''' <summary>
        ''' Each profile field starts as a new instance, so the getters return Nothing only if a
        ''' setter stored it.
        ''' </summary>
        Private myInputProfile As New Device.AdminSetting.Permanent.Parameter.CInputProfile()
        Private myOutputProfile As New Device.AdminSetting.Permanent.Parameter.COutputProfile()
        Private mySimulationProfile As New Device.AdminSetting.Permanent.Parameter.CSimulationProfile()
#End Region

#Region "Property"
        ''' <summary>Input Profile</summary>
        Public Property InputProfile() As Device.AdminSetting.Permanent.Parameter.CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CInputProfile)
                myInputProfile = Value
            End Set
        End Property

        ''' <summary>Output Profile</summary>
        Public Property OutputProfile() As Device.AdminSetting.Permanent.Parameter.COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.COutputProfile)
                myOutputProfile = Value
            End Set
        End Property

        ''' <summary>Simulation Profile</summary>
        Public Property SimulationProfile() As Device.AdminSetting.Permanent.Parameter.CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CSimulationProfile)
                mySimulationProfile = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コピー</summary>
        Public Overloads Function Copy() As CIccProfile
            Dim objInfo As New CIccProfile()
            With objInfo
                ' Every member is passed through its own Copy instead of reusing the references
                ' held by this instance. The defaults made by the new instance's constructor are
                ' overwritten.
                .InputProfile = Me.InputProfile.Copy()
                .OutputProfile = Me.OutputProfile.Copy()
                .SimulationProfile = Me.SimulationProfile.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>比較</summary>
        Public Overloads Function Equals(ByVal objInfo As CIccProfile) As Boolean
            With objInfo
                ' objInfo and all three of its members must be set, since each one is
                ' dereferenced. The method returns False at the first profile whose Equals fails.
                If Me.InputProfile.Equals(.InputProfile) = False Then Return False
                If Me.OutputProfile.Equals(.OutputProfile) = False Then Return False
                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
    
End Namespace
