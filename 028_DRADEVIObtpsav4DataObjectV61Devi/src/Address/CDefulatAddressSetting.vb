' Holds three default job settings: a scan job and a fax job, each a CProgramKey, and a send job,
' a CSendJobInf. Every child object is created when the setting is built. Copy duplicates the
' whole setting through each child's own Copy, and Equals compares the children one by one.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.Parameter
Namespace Address
''' <summary>
''' SlÝè
''' </summary>
''' <remarks></remarks>
''' <history>
'''   Create 2009/03/26
''' </history>
<XmlType(Namespace:="DataObjectV61.Device.Address")> Public Class CDefulatAddressSetting

#Region "Member Of Default Address List (CAbbr/CGroup)"

    ''' <summary>
    ''' Xc©çÌgLã 
    ''' </summary>
    ''' <remarks>
    ''' Xc©çÌgLã 
    ''' </remarks>
    Public Property DefaultScanJob() As CProgramKey
        Get
            Return Me.myDefaultScanJob
        End Get
        Set(ByVal Value As CProgramKey)
            ' Stores the given object itself, so the caller and this setting share the same
            ' instance afterwards.
            Me.myDefaultScanJob = Value
        End Set
    End Property
    ''' <summary>
    ''' Created up front so a new setting never reads as Nothing; Copy and Equals call members on it
    ''' without a null check.
    ''' </summary>
    Private myDefaultScanJob As New CProgramKey

    ''' <summary>
    ''' Xc©çÌgLã 
    ''' </summary>
    ''' <remarks>
    ''' Xc©çÌgLã 
    ''' </remarks>
    Public Property DefaultFaxJob() As CProgramKey
        Get
            Return Me.myDefaultFaxJob
        End Get
        Set(ByVal Value As CProgramKey)
            Me.myDefaultFaxJob = Value
        End Set
    End Property
    Private myDefaultFaxJob As New CProgramKey

#End Region

    ''' <summary>
    ''' vO
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DefaultSendJob() As CSendJobInf
        Get
            Return Me.myDefaultSendJob
        End Get
        Set(ByVal Value As CSendJobInf)
            Me.myDefaultSendJob = Value
        End Set
    End Property
    ''' <summary>
    ''' Also created up front, for the same reason as the scan and fax defaults.
    ''' </summary>
    Private myDefaultSendJob As New CSendJobInf


    ''' <summary>
    ''' ZeÌRs[
    ''' </summary>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2009/03/26
	''' </history>
    Public Function Copy() As CDefulatAddressSetting
        Dim ret As New CDefulatAddressSetting
        With ret
            ' Each child is copied through its own Copy, so the result shares no child object with
            ' this one.
            .DefaultScanJob = Me.DefaultScanJob.Copy
            .DefaultFaxJob = Me.DefaultFaxJob.Copy
            .DefaultSendJob = Me.DefaultSendJob.Copy
        End With
        Return ret

    End Function

	''' <summary>
	''' On»¿ (Þ¿ à_)
	''' </summary>
	''' <param name="objInfo">r .NET Object </param>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2009/03/26
	''' </history>
	Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
		' objInfo must not be Nothing. The checks run scan, fax, then send and return False at the
		' first child whose own Equals reports a difference.
		With objInfo
			If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then Return False
			If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
			If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then Return False
		End With
		Return True
	End Function
End Class
End Namespace
