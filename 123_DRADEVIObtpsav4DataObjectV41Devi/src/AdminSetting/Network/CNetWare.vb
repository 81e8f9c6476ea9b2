' Holds the NetWare settings as XML-serializable data: an enable flag, the frame type, the print
' mode, flags for the authentication system and IPX, and two nested lists of print servers and
' printer names. Flags are stored as "True"/"False" text, and the frame type and print mode as
' fixed string codes. The string properties are serialized, while the Is* Boolean wrappers are
' marked XmlIgnore and convert through CBool and CStr. The constructor gives every member a
' non-Nothing value, which Copy and Equals need because they call methods on each one. Copy
' duplicates both lists through their own Copy, and Equals returns False at the first mismatching
' member.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="NetWare")> _
    Public Class CNetWare
        ''' <summary>
        ''' Text flag read by IsEnable through CBool, so it must stay Boolean text such as "True" or
        ''' "False".
        ''' </summary>
        Private myEnable As String
        Private myFrameType As String
        Private myPrintMode As String
        Private myEnableAuthenticationSystem As String
        Private myEnableIpx As String
        ''' <summary>
        ''' Nested list objects: Copy duplicates them through their own Copy, and Equals delegates
        ''' to their own Equals.
        ''' </summary>
        Private myPServerList As CPServerList
        Private myNPrinterList As CNPrinterList

        ''' <summary>
        ''' Defaults are NetWare off, automatic frame type, print-server mode and IPX off. The
        ''' authentication system starts on, the only flag that starts as True. Both lists start as
        ''' newly constructed objects rather than Nothing.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myFrameType = FrameType_Auto
            myPrintMode = PrintMode_PServer
            myEnableAuthenticationSystem = CStr(True)
            myEnableIpx = CStr(False)
            myPServerList = New CPServerList()
            myNPrinterList = New CNPrinterList()
        End Sub

        ''' <summary>
        ''' Strings are assigned directly because they are immutable. The two lists are duplicated,
        ''' so changing the copy's lists does not touch this instance.
        ''' </summary>
        Public Function Copy() As CNetWare
            Dim theInfo As CNetWare
            theInfo = New CNetWare()
            With theInfo
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy()
                .NPrinterList = Me.NPrinterList.Copy()
            End With
            Copy = theInfo
        End Function

        ''' <summary>
        ''' Uses ordinal string comparison, so "True" and "true" differ here although CBool treats
        ''' them alike. objInfo and every member of this instance must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetWare) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.FrameType.Equals(.FrameType) Then Return False
                If Not Me.PrintMode.Equals(.PrintMode) Then Return False
                If Not Me.EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) Then Return False
                If Not Me.EnableIpx.Equals(.EnableIpx) Then Return False
                If Not Me.PServerList.Equals(.PServerList) Then Return False
                If Not Me.NPrinterList.Equals(.NPrinterList) Then Return False
            End With
            Return True
        End Function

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

        Public Property PServerList() As CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal value As CPServerList)
                myPServerList = value
            End Set
        End Property

        Public Property NPrinterList() As CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal value As CNPrinterList)
                myNPrinterList = value
            End Set
        End Property

        '---------------------------------------------------------------------
        '   PProperty    : False／True
        '   PDescription : Not Use／Use
        '   PType        : Bool
        '---------------------------------------------------------------------
        <XmlIgnoreAttribute()>
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and throws
                ' InvalidCastException on text that is not a Boolean, such as an empty string.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", matching the constructor's spelling, so Equals sees no
                ' difference from a default value.
                myEnable = CStr(value)
            End Set
        End Property

        '---------------------------------------------------------------------
        '   PProperty    : False／True
        '   PDescription : Not use SAP Function／Use SAP Function
        '   PType        : Bool
        '---------------------------------------------------------------------
        <XmlIgnoreAttribute()>
        Public Property IsEnableIpx() As Boolean
            Get
                Return CBool(myEnableIpx)
            End Get
            Set(ByVal value As Boolean)
                myEnableIpx = CStr(value)
            End Set
        End Property

        '---------------------------------------------------------------------
        '   PProperty    : False／True
        '   PDescription : Disable／Enable
        '   PType        : Bool
        '---------------------------------------------------------------------
        <XmlIgnoreAttribute()>
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CBool(myEnableAuthenticationSystem)
            End Get
            Set(ByVal value As Boolean)
                myEnableAuthenticationSystem = CStr(value)
            End Set
        End Property

        '---------------------------------------------------------------------
        '   Description  : Maximum number of print server on list
        '---------------------------------------------------------------------
        Public Const PServerList_MAX As Integer = 1

        '---------------------------------------------------------------------
        '   Description  : Maximum number of name on list
        '---------------------------------------------------------------------
        Public Const NPrinterList_MAX As Integer = 1

        '---------------------------------------------------------------------
        '   Constant     : Automatic／Ethernet802.3／EthernetII
        '                  Ethernet802.2／EthernetSnap
        '   Description  : Frame type setting
        '---------------------------------------------------------------------
        Public Const FrameType_Auto As String = "Auto"
        ''' <summary>
        ''' These are the frame type codes for FrameType; the constructor starts with
        ''' FrameType_Auto.
        ''' </summary>
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"
        '---------------------------------------------------------------------
        '   Constant     : PServer／NPrinter
        '   PDescription : Print Mode
        '---------------------------------------------------------------------
        Public Const PrintMode_PServer As String = "PServer"
        ''' <summary>
        ''' This is the alternative to PrintMode_PServer, which is the constructor's default for
        ''' PrintMode.
        ''' </summary>
        Public Const PrintMode_NPrinter As String = "NPrinter"


    End Class
End Namespace
