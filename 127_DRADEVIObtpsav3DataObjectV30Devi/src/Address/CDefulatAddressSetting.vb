' Groups three default job settings so they serialize, copy and compare together: two CProgramKey
' values, one for scan and one for fax, and one send-job parameter object. Copy and Equals
' delegate to each nested object's own Copy and Equals, so how deep the copy goes and what counts
' as equal are decided by those types.
Imports System.Xml.Serialization

Namespace Address
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address")> _
    Public Class CDefulatAddressSetting
        ''' <summary>
        ''' Each nested object is created with the instance, so Copy and Equals can call into it
        ''' without a null check.
        ''' </summary>
        Private myDefaultScanJob As New CProgramKey
        Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property
        Private myDefaultFaxJob As New CProgramKey
        Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property
        Private myDefaultSendJob As New Parameter.CSendJobInf
        Property DefaultSendJob() As Parameter.CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As Parameter.CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CDefulatAddressSetting
            Dim myInstance As New CDefulatAddressSetting
            With myInstance
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            Return myInstance
        End Function

        ''' <summary>
        ''' Stops at the first nested setting that differs; the argument must not be Nothing,
        ''' because its members are read directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            Dim DefulatAddressSetting As CDefulatAddressSetting = objInfo

            If Me.DefaultScanJob.Equals(DefulatAddressSetting.DefaultScanJob) = False Then Return False
            If Me.DefaultFaxJob.Equals(DefulatAddressSetting.DefaultFaxJob) = False Then Return False
            If Me.DefaultSendJob.Equals(DefulatAddressSetting.DefaultSendJob) = False Then Return False
            Return True
        End Function
    End Class
End Namespace
