' Groups the default scan, fax and send job settings, each created at construction so none starts
' as Nothing. Copy builds a new setting from what each part's own Copy returns, and Equals defers
' to each part's Equals in the order scan, fax, send.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter


Namespace Address
<XmlType(Namespace:="DataObjectV521.Device.Address")> _
Public Class CDefulatAddressSetting
    Private myDefaultScanJob As New CProgramKey()
    Public Property DefaultScanJob() As CProgramKey
        Get
            Return myDefaultScanJob
        End Get
        Set(ByVal value As CProgramKey)
            myDefaultScanJob = value
        End Set
    End Property
    Private myDefaultFaxJob As New CProgramKey()
    Public Property DefaultFaxJob() As CProgramKey
        Get
            Return myDefaultFaxJob
        End Get
        Set(ByVal value As CProgramKey)
            myDefaultFaxJob = value
        End Set
    End Property
    Private myDefaultSendJob As New CSendJobInf()
    Public Property DefaultSendJob() As CSendJobInf
        Get
            Return myDefaultSendJob
        End Get
        Set(ByVal value As CSendJobInf)
            myDefaultSendJob = value
        End Set
    End Property
    Public Function Copy() As CDefulatAddressSetting
        Dim objPastLoc As New CDefulatAddressSetting()
        With objPastLoc
            ' Each part is copied through its own Copy rather than assigned, so the new setting
            ' does not take these three references from this one.
            .DefaultScanJob = Me.DefaultScanJob.Copy()
            .DefaultFaxJob = Me.DefaultFaxJob.Copy()
            .DefaultSendJob = Me.DefaultSendJob.Copy()
        End With
        Copy = objPastLoc
    End Function

    Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
        With objInfo
            ' objInfo must be non-Nothing; the first differing part ends the comparison with
            ' False.
            If (Not Me.DefaultScanJob.Equals(.DefaultScanJob)) Then Return (False)
            If (Not Me.DefaultFaxJob.Equals(.DefaultFaxJob)) Then Return (False)
            If (Not Me.DefaultSendJob.Equals(.DefaultSendJob)) Then Return (False)
        End With
        Return (True)
    End Function
End Class
End Namespace
