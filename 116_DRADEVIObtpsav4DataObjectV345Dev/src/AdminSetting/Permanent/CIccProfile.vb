Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>Icc Profile Permanent</summary>
    Public Class CIccProfile
        ''' <summary>Input Profile</summary>
        Private myInputProfile As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CInputProfile
        ''' <summary>Output Profile</summary>
        Private myOutputProfile As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COutputProfile
        ''' <summary>Simulation Profile</summary>
        Private mySimulationProfile As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSimulationProfile

        ''' <summary>
        '''Set/get Input Profile
        ''' </summary>
        ''' <value>Input Profile</value>
        ''' <returns>Input Profile</returns>
        Public Property InputProfile() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CInputProfile
            Get
                Return Me.myInputProfile
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CInputProfile)
                ' Stores the given profile itself; the caller and this object then share it.
                ' Nothing here makes Copy and Equals throw.
                Me.myInputProfile = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Output Profile
        ''' </summary>
        ''' <value>Output Profile</value>
        ''' <returns>Output Profile</returns>
        Public Property OutputProfile() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COutputProfile
            Get
                Return Me.myOutputProfile
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COutputProfile)
                Me.myOutputProfile = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Simulation Profile
        ''' </summary>
        ''' <value>Simulation Profile</value>
        ''' <returns>Simulation Profile</returns>
        Public Property SimulationProfile() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSimulationProfile
            Get
                Return Me.mySimulationProfile
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CSimulationProfile)
                Me.mySimulationProfile = value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As CIccProfile
            Dim tmpCIccProfile As New CIccProfile
            With tmpCIccProfile
                ' Each profile goes through its own Copy rather than being assigned by reference.
                .InputProfile = Me.InputProfile.Copy()
                .OutputProfile = Me.OutputProfile.Copy()
                ' A profile added to this class must also be copied here and compared in Equals.
                ' Otherwise the copy holds a default value for it, and equality ignores it.
                .SimulationProfile = Me.SimulationProfile.Copy()
            End With
            Return tmpCIccProfile
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
            ' objInfo must not be Nothing, because reading its members throws. This overloads
            ' Object.Equals and does not override it.
            With objInfo
                ' The input, output and simulation profiles are checked in that order, and the
                ' first mismatch returns False.
                If Me.InputProfile.Equals(.InputProfile) = False Then Return False
                If Me.OutputProfile.Equals(.OutputProfile) = False Then Return False
                If Me.SimulationProfile.Equals(.SimulationProfile) = False Then Return False
            End With
            ' Reached only when all three profiles matched.
            Return True

        End Function
    End Class
End Namespace
