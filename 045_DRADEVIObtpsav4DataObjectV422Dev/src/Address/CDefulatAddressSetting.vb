' Bundles the default scan job, fax job and send job settings. Copy builds a deep copy by calling
' Copy on each of the three parts. Equals hands each part to that part's own Equals in turn and
' returns False at the first difference.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter


Namespace Address
<XmlType([Namespace]:="DataObjectV422.Device.Address")> _
Public Class CDefulatAddressSetting

    ''' <summary>
    ''' Each part is created at construction, so Copy and Equals on a new instance never meet
    ''' Nothing unless a setter assigns it.
    ''' </summary>
    Private myDefaultScanJob As New CProgramKey()
    Private myDefaultFaxJob As New CProgramKey()
    Private myDefaultSendJob As New CSendJobInf()

    Public Property DefaultScanJob() As CProgramKey
        Get
            Return myDefaultScanJob
        End Get
        Set(ByVal Value As CProgramKey)
            myDefaultScanJob = Value
        End Set
    End Property
    Public Property DefaultFaxJob() As CProgramKey
        Get
            Return myDefaultFaxJob
        End Get
        Set(ByVal Value As CProgramKey)
            myDefaultFaxJob = Value
        End Set
    End Property
    Public Property DefaultSendJob() As CSendJobInf
        Get
            Return myDefaultSendJob
        End Get
        Set(ByVal Value As CSendJobInf)
            myDefaultSendJob = Value
        End Set
    End Property

    ''' <summary>
    ''' The result shares no part objects with this instance, so editing a default job in the copy
    ''' leaves the original unchanged.
    ''' </summary>
    Public Function Copy() As CDefulatAddressSetting

        Dim retInfo As New CDefulatAddressSetting
        With retInfo
            .DefaultScanJob = Me.DefaultScanJob.Copy
            .DefaultFaxJob = Me.DefaultFaxJob.Copy
            .DefaultSendJob = Me.DefaultSendJob.Copy
        End With

        Return retInfo
    End Function

    ''' <summary>
    ''' The argument must not be Nothing, because its parts are read without a check.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean

        With objInfo
            If Me.DefaultScanJob.Equals(.DefaultScanJob) = False Then
                Return False
            End If
            If Me.DefaultFaxJob.Equals(.DefaultFaxJob) = False Then
                Return False
            End If
            If Me.DefaultSendJob.Equals(.DefaultSendJob) = False Then
                Return False
            End If
        End With

        Return True
    End Function


End Class
End Namespace
