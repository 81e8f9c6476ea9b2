' Groups the default scan job key, the default fax job key and the default send job information.
' The constructor creates all three objects so that Copy and Equals can call into them without
' null checks. Copy and Equals delegate field by field to each child's own Copy and Equals, so a
' copy is as deep as those methods make it.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter

Namespace Address
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Address")> _
    Public Class CDefulatAddressSetting

#Region "Constructor and Initilize"
        Public Sub New()
            myDefaultScanJob = New CProgramKey
            myDefaultFaxJob = New CProgramKey
            myDefaultSendJob = New CSendJobInf
        End Sub

        Public Function Copy() As CDefulatAddressSetting

            Dim objInfo As New CDefulatAddressSetting
            With objInfo
                ' Each child is copied through its own Copy instead of being shared, so changing a
                ' default job on the copy leaves this instance untouched; a child set to Nothing
                ' through its property makes this call throw.
                .DefaultScanJob = DefaultScanJob.Copy()
                .DefaultFaxJob = DefaultFaxJob.Copy()
                .DefaultSendJob = DefaultSendJob.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Stops at the first child that differs; the argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                If Not (DefaultScanJob.Equals(.DefaultScanJob)) Then Return False
                If Not (DefaultFaxJob.Equals(.DefaultFaxJob)) Then Return False
                If Not (DefaultSendJob.Equals(.DefaultSendJob)) Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property"
        Private myDefaultScanJob As CProgramKey
        Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultScanJob = value
            End Set
        End Property

        Private myDefaultFaxJob As CProgramKey
        Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultFaxJob = value
            End Set
        End Property

        Private myDefaultSendJob As CSendJobInf
        Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal value As CSendJobInf)
                myDefaultSendJob = value
            End Set
        End Property
#End Region

    End Class
End Namespace
