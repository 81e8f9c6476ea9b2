' Carries the NetWare protocol settings, serialized under the XML type name NetWare. Enable, frame
' type, print mode, authentication and IPX flags are strings, and a print-server list and an
' NPrinter list are nested objects. Copy and Equals cover those same seven members in the same
' order and hand the two lists to their own Copy and Equals. The XmlIgnore Is* properties expose
' three of the flag strings as Booleans through CBool and CStr.
#Region " Imports "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60
#End Region

Namespace AdminSetting.Network
'*****************************************************************
'*****************************************************************
'Ver5.0 Edit
'*****************************************************************
'*****************************************************************

''' <summary>
''' clas of Protocol defautl NetWare info
''' </summary>
''' <remarks></remarks>
<XmlType("NetWare")> _
Public Class CNetWare

    Private myEnable As String = "False"    'True,False
    ''' <summary>
    ''' List limits of 1, published as constants; nothing in this class checks either list against
    ''' them.
    ''' </summary>
    Public Const PServerList_MAX As Integer = 1
    Public Const NPrinterList_MAX As Integer = 1
    ''' <summary>
    ''' These are FrameType's texts. The default is Auto, and the setter accepts any text.
    ''' </summary>
    Public Const FrameType_Auto As String = "Auto"
    Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
    Public Const FrameType_EthernetII As String = "EthernetII"
    Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
    Public Const FrameType_EthernetSnap As String = "EthernetSnap"
    Private myFrameType As String = FrameType_Auto
    ''' <summary>
    ''' These are PrintMode's texts, with PServer as the default.
    ''' </summary>
    Public Const PrintMode_PServer As String = "PServer"
    Public Const PrintMode_NPrinter As String = "NPrinter"
    Private myPrintMode As String = PrintMode_PServer
    'Authentication of NetWare
    Private myEnableAuthenticationSystem As String = CStr(True)    'True,False <- Not Hub
    Private myEnableIpx As String = CStr(False)          'True,False <- hub

    ''' <summary>
    ''' Both lists are created with the instance, so Copy and Equals can call into them on a fresh
    ''' object or one whose XML lacked these elements.
    ''' </summary>
    Private myPServerList As New Parameter.CPServerList
    Private myNPrinterList As New Parameter.CNPrinterList

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Public Property FrameType() As String
        Get
            Return myFrameType
        End Get
        Set(ByVal value As String)
            myFrameType = value
        End Set
    End Property

    Public Property PrintMode() As String
        Get
            Return myPrintMode
        End Get
        Set(ByVal value As String)
            myPrintMode = value
        End Set
    End Property

    Public Property EnableAuthenticationSystem() As String
        Get
            Return myEnableAuthenticationSystem
        End Get
        Set(ByVal value As String)
            myEnableAuthenticationSystem = value
        End Set
    End Property

    Public Property EnableIpx() As String
        Get
            Return myEnableIpx
        End Get
        Set(ByVal value As String)
            myEnableIpx = value
        End Set
    End Property

    Public Property PServerList() As Parameter.CPServerList
        Get
            Return myPServerList
        End Get
        Set(ByVal value As Parameter.CPServerList)
            myPServerList = value
        End Set
    End Property

    Public Property NPrinterList() As Parameter.CNPrinterList
        Get
            Return myNPrinterList
        End Get
        Set(ByVal value As Parameter.CNPrinterList)
            myNPrinterList = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a new instance with the five strings assigned directly and both lists taken from
    ''' their own Copy calls. A list set to Nothing throws NullReferenceException here.
    ''' </summary>
    Public Function Copy() As CNetWare
        Dim objCopy As New CNetWare

        With objCopy
            .Enable = Enable
            .FrameType = FrameType
            .PrintMode = PrintMode
            .EnableAuthenticationSystem = EnableAuthenticationSystem
            .EnableIpx = EnableIpx
            .PServerList = PServerList.Copy()
            .NPrinterList = NPrinterList.Copy()
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Returns False at the first mismatch. FrameType "auto" differs from "Auto" because
    ''' String.Equals is case-sensitive. A Nothing argument throws NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CNetWare) As Boolean
        With objInfo

            If Not Enable.Equals(.Enable) Then _
                Return False

            If Not FrameType.Equals(.FrameType) Then _
                Return False

            If Not PrintMode.Equals(.PrintMode) Then _
                Return False

            If Not EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) Then _
                Return False
            If Not EnableIpx.Equals(.EnableIpx) Then _
                Return False

            If Not PServerList.Equals(.PServerList) Then _
                Return False

            If Not NPrinterList.Equals(.NPrinterList) Then _
                Return False
        End With

        Return True
    End Function


    ''' <summary>
    ''' CBool reads "True" or "False" in any case, or numeric text. Anything else, empty included,
    ''' throws InvalidCastException. The setter stores "True" or "False".
    ''' </summary>
    <XmlIgnore()> Public Property IsEnable() As Boolean
        Get
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property
    <XmlIgnore()> Public Property IsEnableIpx() As Boolean
        Get
            Return CBool(myEnableIpx)
        End Get
        Set(ByVal Value As Boolean)
            myEnableIpx = CStr(Value)
        End Set
    End Property
    <XmlIgnore()> Public Property IsEnableAuthenticationSystem() As Boolean
        Get
            Return CBool(myEnableAuthenticationSystem)
        End Get
        Set(ByVal Value As Boolean)
            myEnableAuthenticationSystem = CStr(Value)
        End Set
    End Property

End Class

End Namespace
