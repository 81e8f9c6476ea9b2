' Groups the default jobs used for addresses: a scan job and a fax job, both CProgramKey, and a
' send job, CSendJobInf. The constructor creates all three objects. Copy and Equals depend on
' that, because they call members of each job without checking for Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter

Namespace Address
    <XmlType(Namespace:="DataObjectV67.Device.Address")> _
    Public Class CDefulatAddressSetting


        Private myDefaultScanJob As CProgramKey
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property
        Private myDefaultFaxJob As CProgramKey
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        Private myDefaultSendJob As CSendJobInf
        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property

        Public Sub New()
            myDefaultScanJob = New CProgramKey
            myDefaultFaxJob = New CProgramKey
            myDefaultSendJob = New CSendJobInf
        End Sub

        ''' <summary>
        ''' Builds the copy from each job's own Copy, so the result shares no job object with this
        ''' one.
        ''' </summary>
        Public Function Copy() As CDefulatAddressSetting
            Dim _copy = New CDefulatAddressSetting
            With _copy
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            Return _copy
        End Function

        ''' <summary>
        ''' Checks the scan job, then the fax job, then the send job, and returns False at the first
        ''' mismatch. objInfo must not be Nothing, and setting any job property to Nothing makes
        ''' this throw.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then Return False
                If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
                If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
