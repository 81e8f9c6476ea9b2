' Groups three default job settings, two of one key type and one send-job type, each created with
' New so none is Nothing on a fresh instance. Copy and the typed Equals both delegate to the
' members' own Copy and Equals, so both expect all three members to be set.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address.Parameter

Namespace Address
    <XmlType(Namespace:="DataObjectV5211.Device.Address")> _
    Public Class CDefulatAddressSetting
        Private myDefaultScanJob As New CProgramKey
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        Private myDefaultFaxJob As New CProgramKey
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        Private myDefaultSendJob As New CSendJobInf
        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As CSendJobInf)
                myDefaultSendJob = value
            End Set
        End Property

        ''' <summary>
        ''' Builds the copy from each member's own Copy, so how deep the copy goes depends on those
        ''' types; a member set to Nothing makes this call throw.
        ''' </summary>
        Public Function Copy() As CDefulatAddressSetting
            Dim wNewInfo As New CDefulatAddressSetting
            With wNewInfo
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            Return wNewInfo
        End Function

        ''' <summary>
        ''' Checks the three members in order and returns False at the first mismatch; objInfo must
        ''' not be Nothing, and which Equals runs for each member depends on that member's type.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                If Not (Me.DefaultScanJob.Equals(.DefaultScanJob)) Then Return False
                If Not (Me.DefaultFaxJob.Equals(.DefaultFaxJob)) Then Return False
                If Not (Me.DefaultSendJob.Equals(.DefaultSendJob)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
