' Groups a default scan job key, a default fax job key and a default send job description, each
' created at construction so the properties are never Nothing unless a caller assigns Nothing.
' Copy and Equals both delegate to the same three parts in the same order, which gives a deep copy
' and a part-by-part comparison.
Imports System.Xml.Serialization

Namespace Address
    <XmlType([Namespace]:="DataObjectV401.Device.Address")> _
    Public Class CDefulatAddressSetting
        'class CDefulatAddressSetting

#Region " property definitions "
        Private myDefaultScanJob As New Address.CProgramKey
        Public Property DefaultScanJob() As Address.CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As Address.CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        Private myDefaultFaxJob As New Address.CProgramKey
        Public Property DefaultFaxJob() As Address.CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As Address.CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        Private myDefaultSendJob As New Parameter.CSendJobInf
        Public Property DefaultSendJob() As Parameter.CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As Parameter.CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' ctor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' copy
        ''' </summary>
        Public Function Copy() As CDefulatAddressSetting
            ' Each part is replaced by its own Copy, so editing the copy's jobs leaves this
            ' object's jobs unchanged.
            Dim NewInfo As New CDefulatAddressSetting
            With NewInfo
                .DefaultScanJob = DefaultScanJob.Copy
                .DefaultFaxJob = DefaultFaxJob.Copy
                .DefaultSendJob = DefaultSendJob.Copy
            End With

            Return NewInfo
        End Function

        ''' <summary>
        ''' compare
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            ' Equality is delegated to each part's Equals, stopping at the first difference; a
            ' Nothing argument throws.
            With objInfo
                If DefaultScanJob.Equals(.DefaultScanJob) = False Then Return False
                If DefaultFaxJob.Equals(.DefaultFaxJob) = False Then Return False
                If DefaultSendJob.Equals(.DefaultSendJob) = False Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace
