' Holds NetWare network settings as serializable data: text flags, a frame type, a print mode and
' two nested lists. Defaults come from the field initializers, and the class constants give the
' choices for frame type and print mode. Copy and Equals cover the same seven members in the same
' order and pass the two lists to their own Copy and Equals. Three Is… properties are kept outside
' the XML and parse and write the True/False flag text.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="NetWare")> _
    Public Class CNetWare

        ''' <summary>Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Holds one of the FrameType constants and starts at Auto.
        ''' </summary>
        Private myFrameType As String = FrameType_Auto
        ''' <summary>
        ''' Holds one of the PrintMode constants and starts at PServer.
        ''' </summary>
        Private myPrintMode As String = PrintMode_PServer
        ''' <summary>
        ''' CType(True, String) gives "True", so the authentication flag starts on while the IPX
        ''' flag below starts as "False".
        ''' </summary>
        Private myEnableAuthenticationSystem As String = CType(True, String)
        Private myEnableIpx As String = CType(False, String)
        ''' <summary>
        ''' Both lists are created up front because Copy and Equals call their methods directly;
        ''' setting either to Nothing makes those calls throw.
        ''' </summary>
        Private myPServerList As New CPServerList
        Private myNPrinterList As New CNPrinterList

        ''' <summary>PServerListの上限値。</summary>
        Public Const PServerList_MAX As Integer = 1
        ''' <summary>NPrinterListの上限値。</summary>
        Public Const NPrinterList_MAX As Integer = 1
        ''' <summary>
        ''' The non-Auto values name the Ethernet frame formats used to carry IPX traffic; all are
        ''' stored as text.
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"


        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property
        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property
        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property
        Public Property PServerList() As CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As CPServerList)
                myPServerList = Value
            End Set
        End Property
        Public Property NPrinterList() As CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property


        ''' <summary>
        ''' Assigns the text members directly and builds new list instances through each list's own
        ''' Copy.
        ''' </summary>
        Public Function Copy() As CNetWare

            Dim copyInstance As CNetWare = New CNetWare()
            With copyInstance
                .Enable = Enable
                .FrameType = FrameType
                .PrintMode = PrintMode
                .EnableAuthenticationSystem = EnableAuthenticationSystem
                .EnableIpx = EnableIpx
                .PServerList = PServerList.Copy()
                .NPrinterList = NPrinterList.Copy()
            End With
            Return copyInstance

        End Function

        ''' <summary>
        ''' Returns False at the first differing member, comparing text ordinally and
        ''' case-sensitively. A Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetWare) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If FrameType.Equals(.FrameType) = False Then Return False
                If PrintMode.Equals(.PrintMode) = False Then Return False
                If EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) = False Then Return False
                If EnableIpx.Equals(.EnableIpx) = False Then Return False
                If PServerList.Equals(.PServerList) = False Then Return False
                If NPrinterList.Equals(.NPrinterList) = False Then Return False
            End With

            Return True

        End Function
        ''' <summary>
        ''' CType accepts True/False text in any letter case, or a number, and throws
        ''' InvalidCastException on other text. The setter writes "True" or "False"; the two
        ''' properties below work the same way.
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myEnable = CType(_value, String)
            End Set
        End Property
        <XmlIgnore()> Public Property IsEnableIpx() As Boolean
            Get
                Return CType(myEnableIpx, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myEnableIpx = CType(_value, String)
            End Set
        End Property
        <XmlIgnore()> Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CType(myEnableAuthenticationSystem, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myEnableAuthenticationSystem = CType(_value, String)
            End Set
        End Property

    End Class

End Namespace
