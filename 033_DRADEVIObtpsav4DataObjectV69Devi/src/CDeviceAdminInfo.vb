' Bundles the device's administrative information into one XML-serializable object in the
' DataObjectV69.Device namespace. It has nine members: status, counters, storage, root
' certificate, consumables, part status, two enabled-function objects and an external certificate
' list. Each member has a public read-write property, and the constructor gives every one a new
' default object. Copy builds a new instance and replaces each member with that member's Copy
' result, and Equals checks the members in the same order, returning False at the first mismatch.
' Neither Copy nor Equals checks for Nothing, so a member set to Nothing through its property
' makes both throw.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

''' <summary>
''' Setting info of model
''' </summary>
<XmlType(Namespace:="DataObjectV69.Device")> _
Public Class CDeviceAdminInfo
#Region "Member"
    ' Status info
    Private myStatusInfo As AdminInfo.CDeviceStatusInfo

    ' Counter info
    Private myCounterInfo As AdminInfo.CDeviceCounterInfo

    '###################################################################################
    '### Storage info setting member Start
    '###################################################################################
    ' Storage info
    Private myStorageInf As AdminInfo.CStorageInf
    '###################################################################################
    '### Storage info setting member End
    '###################################################################################

    '###################################################################################
    '### Root certificate info setting member Start
    '###################################################################################
    ' Root certificate info
    Private myTbsCertificateInf As AdminInfo.CTbsCertificateInf
    '###################################################################################
    '### Root certificate category setting member End
    '###################################################################################

    ' Consumable info
    Private myConsumableList As AdminInfo.CConsumableList

    ' Part status info
    Private myDevicePartStatus As AdminInfo.CDevicePartStatus

    ' EnableFuncitionInfo info'[Complaint#300]
    Private myEnableFunctionInfo As AdminInfo.CEnableFunctionInfo

    ''' <summary>
    ''' A separate object of its own type beside myEnableFunctionInfo; the two are created, copied
    ''' and compared independently, and neither is derived from the other here.
    ''' </summary>
    Private myEnableFunctionInfo2 As AdminInfo.CEnableFunctionInfo2

    ''' <summary>
    ''' Certificate list held alongside the single root certificate member myTbsCertificateInf; it
    ''' is the last member in constructor, Copy and Equals order.
    ''' </summary>
    Private myExternalCertificateInfoList As AdminInfo.CExternalCertificateInfoList

#End Region

#Region "Properties"
    ''' <summary>
    ''' Returns the held reference, not a copy, so edits through it change this object.
    ''' </summary>
    Public Property StatusInfo() As AdminInfo.CDeviceStatusInfo
        Get
            Return Me.myStatusInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceStatusInfo)
            ' XmlSerializer assigns through this setter after the constructor, replacing the
            ' default status object.
            Me.myStatusInfo = Value
        End Set
    End Property

    Public Property CounterInfo() As AdminInfo.CDeviceCounterInfo
        Get
            Return Me.myCounterInfo
        End Get
        Set(ByVal Value As AdminInfo.CDeviceCounterInfo)
            Me.myCounterInfo = Value
        End Set
    End Property

    '#################################################################################
    '### Storage info setting property Start
    '#################################################################################
    Public Property StorageInf() As AdminInfo.CStorageInf
        Get
            Return Me.myStorageInf
        End Get
        Set(ByVal Value As AdminInfo.CStorageInf)
            ' Stored without a check; a Nothing here makes Copy and Equals throw when they reach
            ' the StorageInf step.
            Me.myStorageInf = Value
        End Set
    End Property
    '#################################################################################
    '### Storage info setting property End
    '#################################################################################

    '#################################################################################
    '### Root certificate info setting property Start
    '#################################################################################
    Public Property TbsCertificateInf() As AdminInfo.CTbsCertificateInf
        Get
            Return Me.myTbsCertificateInf
        End Get
        Set(ByVal Value As AdminInfo.CTbsCertificateInf)
            Me.myTbsCertificateInf = Value
        End Set
    End Property
    '#################################################################################
    '### Root certificate info setting property End
    '#################################################################################

    Public Property ConsumableList() As AdminInfo.CConsumableList
        Get
            ' Equals delegates to this list type's own Equals, so whether element order and count
            ' matter is decided by that type.
            Return Me.myConsumableList
        End Get
        Set(ByVal Value As AdminInfo.CConsumableList)
            Me.myConsumableList = Value
        End Set
    End Property

    Public Property DevicePartStatus() As AdminInfo.CDevicePartStatus
        Get
            Return Me.myDevicePartStatus
        End Get
        Set(ByVal Value As AdminInfo.CDevicePartStatus)
            Me.myDevicePartStatus = Value
        End Set
    End Property

    ' [Complaint#300]
    Public Property EnableFunctionInfo() As AdminInfo.CEnableFunctionInfo
        Get
            Return Me.myEnableFunctionInfo
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo)
            Me.myEnableFunctionInfo = Value
        End Set
    End Property

    Public Property EnableFunctionInfo2() As AdminInfo.CEnableFunctionInfo2
        Get
            Return Me.myEnableFunctionInfo2
        End Get
        Set(ByVal Value As AdminInfo.CEnableFunctionInfo2)
            ' Independent of EnableFunctionInfo; setting one never updates the other.
            Me.myEnableFunctionInfo2 = Value
        End Set
    End Property

    Public Property ExternalCertificateInfoList() As AdminInfo.CExternalCertificateInfoList
        Get
            Return Me.myExternalCertificateInfoList
        End Get
        Set(ByVal Value As AdminInfo.CExternalCertificateInfoList)
            Me.myExternalCertificateInfoList = Value
        End Set
    End Property

#End Region

#Region "New"

    '''<summary>
    ''' Constructor
    '''</summary>
    Public Sub New()
        ' Filling every member here lets Copy and Equals dereference them on a new instance. It
        ' also gives members missing from deserialized XML a default.
        Me.myStatusInfo = New AdminInfo.CDeviceStatusInfo
        Me.myCounterInfo = New AdminInfo.CDeviceCounterInfo
        ' Storage info setting instance new
        Me.myStorageInf = New AdminInfo.CStorageInf
        ' Root certificate info setting instance new
        Me.myTbsCertificateInf = New AdminInfo.CTbsCertificateInf
        Me.myConsumableList = New AdminInfo.CConsumableList
        Me.myDevicePartStatus = New AdminInfo.CDevicePartStatus
        Me.myEnableFunctionInfo = New AdminInfo.CEnableFunctionInfo ' [Complaint#300]
        Me.myEnableFunctionInfo2 = New AdminInfo.CEnableFunctionInfo2
        Me.myExternalCertificateInfoList = New AdminInfo.CExternalCertificateInfoList
    End Sub

#End Region

#Region "Copy"
    ''' <summary>
    ''' Returns a new instance whose nine members each come from the corresponding member's Copy.
    ''' </summary>
    Public Function Copy() As CDeviceAdminInfo
        ' The defaults built by New are discarded as each one is replaced below.
        Dim cpy As CDeviceAdminInfo = New CDeviceAdminInfo
        With cpy
            .StatusInfo = Me.StatusInfo.Copy()
            .CounterInfo = Me.CounterInfo.Copy()
            ' Storage info setting copy
            .StorageInf = Me.StorageInf.Copy()
            ' Root certificate info setting copy
            .TbsCertificateInf = Me.TbsCertificateInf.Copy()

            .ConsumableList = Me.ConsumableList.Copy()
            .DevicePartStatus = Me.DevicePartStatus.Copy()
            .EnableFunctionInfo = Me.EnableFunctionInfo.Copy() ' [Complaint#300]
            .EnableFunctionInfo2 = Me.EnableFunctionInfo2.Copy()
            ' Every member is assigned once; leaving a new member out here would keep New's
            ' default in the copy instead of this instance's value.
            .ExternalCertificateInfoList = Me.ExternalCertificateInfoList.Copy()
        End With

        Return cpy
    End Function
#End Region

#Region "Equals"

    ''' <summary>
    ''' Overloads, so it is used only when the argument is typed as CDeviceAdminInfo; an
    ''' Object-typed argument falls back to the inherited Object.Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDeviceAdminInfo) As Boolean
        ' A Nothing objInfo throws NullReferenceException at the first member access instead of
        ' returning False.
        With objInfo
            If Me.StatusInfo.Equals(.StatusInfo) = False Then
                Return False
            End If
            If Me.CounterInfo.Equals(.CounterInfo) = False Then
                Return False
            End If
            ' Storage info setting Equals
            If Me.StorageInf.Equals(.StorageInf) = False Then
                Return False
            End If
            ' Root certificate info setting Equals
            If Me.TbsCertificateInf.Equals(.TbsCertificateInf) = False Then
                Return False
            End If
            If Me.ConsumableList.Equals(.ConsumableList) = False Then
                Return False
            End If
            If Me.DevicePartStatus.Equals(.DevicePartStatus) = False Then
                Return False
            End If
            If Me.EnableFunctionInfo.Equals(.EnableFunctionInfo) = False Then
                Return False
            End If
            If Me.EnableFunctionInfo2.Equals(.EnableFunctionInfo2) = False Then
                Return False
            End If
            If Me.ExternalCertificateInfoList.Equals(.ExternalCertificateInfoList) = False Then
                Return False
            End If
        End With

        ' Reached only when all nine member comparisons matched.
        Return True
    End Function

#End Region

End Class
