' Groups the input, output and simulation ICC profile settings into one XML-serializable object.
' Copy builds a new instance whose three parts each come from that part's own Copy. Equals
' compares the parts in the order input, output, simulation and returns False at the first
' difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> Public Class CIccProfile

#Region "Private Fields"

        ' Private Fields
        Private myInputProfile As New CInputProfile
        ''' <summary>
        ''' Like the other two profile fields, this one is created with the instance, so a fresh
        ''' object can be copied and compared without null checks. If a caller assigns Nothing
        ''' through a property, Copy and Equals throw.
        ''' </summary>
        Private myOutputProfile As New COutputProfile
        Private mySimulationProfile As New CSimulationProfile
#End Region

#Region "Properties"

        ' Properties
        Public Property InputProfile() As CInputProfile
            Get
                Return myInputProfile
            End Get
            Set(ByVal value As CInputProfile)
                myInputProfile = value
            End Set
        End Property
        Public Property OutputProfile() As COutputProfile
            Get
                Return myOutputProfile
            End Get
            Set(ByVal value As COutputProfile)
                myOutputProfile = value
            End Set
        End Property
        Public Property SimulationProfile() As CSimulationProfile
            Get
                Return mySimulationProfile
            End Get
            Set(ByVal value As CSimulationProfile)
                mySimulationProfile = value
            End Set
        End Property
#End Region

#Region "Functions and Subroutines"

        ' Functions and Subroutines

        Public Function Copy() As CIccProfile
            Dim objInfo As New CIccProfile
            With objInfo
                .InputProfile = Me.InputProfile.Copy
                .OutputProfile = Me.OutputProfile.Copy
                .SimulationProfile = Me.SimulationProfile.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Two instances are equal only when all three parts report
        ''' equal. A difference in the input profile ends the check before the output profile is
        ''' examined.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIccProfile) As Boolean
            With objInfo
                If Not Me.InputProfile.Equals(.InputProfile) Then Return False
                If Not Me.OutputProfile.Equals(.OutputProfile) Then Return False
                If Not Me.SimulationProfile.Equals(.SimulationProfile) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
