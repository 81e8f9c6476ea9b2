' Groups the default scan job, default fax job and default send job settings for the address book.
' Each part is its own object created when the instance is created. Copy and Equals call the
' matching method on each part in turn. The result depends entirely on CProgramKey and
' CSendJobInf.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address

    <XmlType(Namespace:="DataObjectV74.Device.Address")>
    Public Class CDefulatAddressSetting

#Region "Property"
        '==========================================================================
        '   Property region
        '==========================================================================
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly so Copy and Equals can dereference it; assigning Nothing through the
        ''' setter makes both of them raise NullReferenceException.
        ''' </summary>
        Private myDefaultScanJob As CProgramKey = New CProgramKey()

        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property
        ''' <summary>
        ''' Like the scan job: created up front so Copy and Equals don't meet Nothing unless a
        ''' caller assigns it.
        ''' </summary>
        Private myDefaultFaxJob As CProgramKey = New CProgramKey()

        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property
        ''' <summary>
        ''' Created up front for the same reason as the two program keys above.
        ''' </summary>
        Private myDefaultSendJob As CSendJobInf = New CSendJobInf()

#End Region

#Region "Constructor"
        '========================================================================
        '   Constructor region
        '========================================================================
        ' Constructor default.
        '
#End Region

#Region "CopyMethod"
        '==========================================================================
        '   Copy Method region
        '==========================================================================
        Public Function Copy() As CDefulatAddressSetting
            ' Each part is copied with its own Copy, so the new setting shares no part objects
            ' with this one.
            Dim c As CDefulatAddressSetting = New CDefulatAddressSetting()
            c.DefaultScanJob = DefaultScanJob.Copy()
            c.DefaultFaxJob = DefaultFaxJob.Copy()
            c.DefaultSendJob = DefaultSendJob.Copy()
            Return c
        End Function
#End Region

#Region "EqualMethod"
        '==========================================================================
        '   Equal Method region
        '==========================================================================
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            Dim c As CDefulatAddressSetting

            ' A Nothing argument raises NullReferenceException at the first comparison.
            c = objInfo

            ' Checks scan, then fax, then send, and returns False at the first part whose Equals
            ' reports a difference.
            If Not Me.DefaultScanJob.Equals(c.DefaultScanJob) Then
                Return False
            End If
            If Not Me.DefaultFaxJob.Equals(c.DefaultFaxJob) Then
                Return False
            End If
            If Not Me.DefaultSendJob.Equals(c.DefaultSendJob) Then
                Return False
            End If
            
            c = Nothing
            Return True
        End Function
#End Region

    End Class

End Namespace
