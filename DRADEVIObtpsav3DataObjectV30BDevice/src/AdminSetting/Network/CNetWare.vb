' Holds the NetWare part of the network admin settings as an XML-serializable object whose flags
' are stored as strings, with Boolean views over three of them. The public properties read and
' write private backing fields directly, and both parameter lists are created up front, so neither
' is Nothing on a new instance. Copy builds a new instance field by field, and Equals compares the
' same seven values in the same order, so a property added to the class must be added to both.
Namespace AdminSetting.Network
    ''' <summary>
    ''' Class3 Netware
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
    Public Class CNetWare
        ''' <summary>
        ''' Maximum number of PServerList
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1
        ''' <summary>
        ''' Maximum number of PrinterList
        ''' </summary>
        Public Const NPrinterList_MAX As Integer = 1

        ''' <summary>
        ''' Auto mode
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        ''' <summary>
        ''' Enthernet 802.3 mode
        ''' </summary>
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        ''' <summary>
        ''' Ethernet II mode
        ''' </summary>
        Public Const FrameType_EthernetII As String = "EthernetII"
        ''' <summary>
        ''' Ethernet 802.2 mode
        ''' </summary>
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        ''' <summary>
        ''' Ethernet Snap mode
        ''' </summary>
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>
        ''' PServer mode
        ''' </summary>
        Public Const PrintMode_PServer As String = "PServer"
        ''' <summary>
        ''' NPrinter Or NDS mode
        ''' </summary>
        Public Const PrintMode_NPrinter As String = "NPrinter"


        ''' <summary>
        ''' Defaults are False.ToString and True.ToString, that is "False" and "True". This is the
        ''' same text CStr writes from the Is* setters, so values set either way compare equal in
        ''' Equals.
        ''' </summary>
        Private myEnable As String = False.ToString
        ''' <summary>
        ''' Starts as the automatic frame type and PServer print mode. The setters accept any
        ''' string, so nothing limits these fields to the FrameType_ and PrintMode_ constants.
        ''' </summary>
        Private myFrameType As String = FrameType_Auto
        Private myPrintMode As String = PrintMode_PServer
        Private myEnableAuthenticationSystem As String = True.ToString
        Private myEnableIpx As String = False.ToString
        ''' <summary>
        ''' Both lists are instantiated here so Copy and Equals can call members on them without a
        ''' null check. Assigning Nothing through the property setters makes those calls raise
        ''' NullReferenceException.
        ''' </summary>
        Private myPServerList As Parameter.CPServerList = New Parameter.CPServerList
        Private myNPrinterList As Parameter.CNPrinterList = New Parameter.CNPrinterList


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
        Public Property PServerList() As Parameter.CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As Parameter.CPServerList)
                myPServerList = Value
            End Set
        End Property
        Public Property NPrinterList() As Parameter.CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As Parameter.CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are assigned directly, which is enough because strings are immutable. Each list
        ''' instead goes through its own Copy method rather than handing the new object the same
        ''' list reference.
        ''' </summary>
        Public Function Copy() As CNetWare
            Dim obj As CNetWare
            obj = New CNetWare
            With obj
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy
                .NPrinterList = Me.NPrinterList.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Compares field by field with String.Equals, which is ordinal and case-sensitive, and
        ''' returns at the first difference. For example, Enable "True" against "true" gives False
        ''' even though IsEnable reads both as True. Because it Overloads rather than overrides, it
        ''' applies only when the argument is typed CNetWare. A Nothing argument, or a Nothing field
        ''' on this instance, raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            Dim obj As CNetWare = objInfo
            If Not Me.Enable.Equals(obj.Enable) Then
                Return False
            End If
            If Not Me.FrameType.Equals(obj.FrameType) Then
                Return False
            End If
            If Not Me.PrintMode.Equals(obj.PrintMode) Then
                Return False
            End If
            If Not Me.EnableAuthenticationSystem.Equals(obj.EnableAuthenticationSystem) Then
                Return False
            End If
            If Not Me.EnableIpx.Equals(obj.EnableIpx) Then
                Return False
            End If
            If Not Me.PServerList.Equals(obj.PServerList) Then
                Return False
            End If
            If Not Me.NPrinterList.Equals(obj.NPrinterList) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Convert Enable to Bool Or String
        ''' </summary>
        '''<para>true:Enable=true</para>
        '''<para>false:Enable=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text, so "True" or "False" in any letter case converts,
                ' while text it cannot convert raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes "True" or "False", matching the field defaults, so
                ' values set through this property stay consistent with Equals comparisons.
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Convert EnableIpx to Bool Or String
        ''' </summary>
        '''<para>true:EnableIpx=true</para>
        '''<para>false:EnableIpx=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return CBool(myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Convert EnableAuthenticationSystem to Bool Or String
        ''' </summary>
        '''<para>true:EnableAuthenticationSystem=true</para>
        '''<para>false:EnableAuthenticationSystem=false</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CBool(myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
