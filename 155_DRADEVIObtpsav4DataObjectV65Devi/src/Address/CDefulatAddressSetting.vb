' Bundles the default scan, fax and send job settings, each held as a child object created with
' the instance. Copy and Equals delegate to each child's own Copy and Equals, so how deep the copy
' goes and what counts as equal are decided by CProgramKey and CSendJobInf.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Namespace Address
#Region "Access from DataObjectV*."

''' --------------------------------------------------------------------------------------------------------
''' <summary>The class defines Default Device Info.</summary>
''' --------------------------------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV65.Device.Address")> _
Public Class CDefulatAddressSetting

#Region "Property"

    ' -------------------------------------------------------------------------------
    ' Access from DataObjectV*.Converter
    ' -------------------------------------------------------------------------------

    ''' <summary>Default Scan Job.</summary>
    Private myDefaultScanJob As New CProgramKey

    ''' <summary>
    ''' Starts as a new CProgramKey, so it is non-Nothing unless Nothing is assigned. Copy and
    ''' Equals call into it and rely on that.
    ''' </summary>
    Public Property DefaultScanJob() As CProgramKey
        Get
            Return Me.myDefaultScanJob
        End Get
        Set(ByVal value As CProgramKey)
            Me.myDefaultScanJob = value
        End Set
    End Property

    ''' <summary>Default Fax Job.</summary>
    Private myDefaultFaxJob As New CProgramKey

    Public Property DefaultFaxJob() As CProgramKey
        Get
            Return Me.myDefaultFaxJob
        End Get
        Set(ByVal value As CProgramKey)
            Me.myDefaultFaxJob = value
        End Set
    End Property

    ''' <summary>Default Send Job.</summary>
    Private myDefaultSendJob As New CSendJobInf

    Public Property DefaultSendJob() As CSendJobInf
        Get
            Return Me.myDefaultSendJob
        End Get
        Set(ByVal value As CSendJobInf)
            Me.myDefaultSendJob = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>Copy Constructor.</summary>
    Public Function Copy() As CDefulatAddressSetting

        Dim objNew As New CDefulatAddressSetting

        With objNew

            ' Each property of the new object receives the child's Copy rather than the child
            ' itself.
            .DefaultScanJob = Me.DefaultScanJob.Copy()
            .DefaultFaxJob = Me.DefaultFaxJob.Copy()
            .DefaultSendJob = Me.DefaultSendJob.Copy()

        End With

        Return objNew

    End Function

    ''' <summary>Compare Object.</summary>
    Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean

        ' objInfo must not be Nothing. The jobs are compared in the order scan, fax, send, and the
        ' first mismatch returns False.
        With objInfo

            If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then
                Return False
            End If

            If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then
                Return False
            End If

            If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then
                Return False
            End If

        End With

        Return True

    End Function

#End Region

End Class

#End Region

End Namespace
