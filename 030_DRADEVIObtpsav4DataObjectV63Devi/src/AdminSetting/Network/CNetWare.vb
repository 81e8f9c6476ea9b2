' Holds NetWare print settings under the XML type name NetWare. These are enable flags, a frame
' type, a print mode, and two nested lists of type Parameter.CPServerList and
' Parameter.CNPrinterList. Enable, EnableIpx and EnableAuthenticationSystem store CStr of a
' Boolean, and the XmlIgnore Is* properties convert them with CBool and CStr. Copy and Equals
' cover the five strings directly and hand both lists to their own Copy and Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="NetWare")> _
    Public Class CNetWare
        Public Const PServerList_MAX As Integer = 1
        Public Const NPrinterList_MAX As Integer = 1

        ''' <summary>
        ''' These are the values for FrameType and PrintMode. Both setters accept any string. The
        ''' defaults are FrameType_Auto and PrintMode_PServer.
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"

#Region "Properties"

        ''' <summary>
        ''' Defaults to "False", which IsEnable reads through CBool.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Private myFrameType As String = FrameType_Auto
        Public Property FrameType() As String
            Get
                Return Me.myFrameType
            End Get
            Set(ByVal value As String)
                Me.myFrameType = value
            End Set
        End Property
        Private myPrintMode As String = PrintMode_PServer
        Public Property PrintMode() As String
            Get
                Return Me.myPrintMode
            End Get
            Set(ByVal value As String)
                Me.myPrintMode = value
            End Set
        End Property
        ''' <summary>
        ''' Unlike the other flags, starts as CStr(True), the text "True", so authentication reads
        ''' as enabled on a new instance.
        ''' </summary>
        Private myEnableAuthenticationSystem As String = CStr(True)  '< EnableAuthenticationSystem>
        'True ;  False
        Public Property EnableAuthenticationSystem() As String
            Get
                Return Me.myEnableAuthenticationSystem
            End Get
            Set(ByVal value As String)
                Me.myEnableAuthenticationSystem = value
            End Set
        End Property
        Private myEnableIpx As String = CStr(False)
        ''' <summary>
        ''' Ipx settings
        ''' </summary>
        Public Property EnableIpx() As String
            Get
                Return Me.myEnableIpx
            End Get
            Set(ByVal value As String)
                Me.myEnableIpx = value
            End Set
        End Property
        ''' <summary>
        ''' The lists start as new instances so Copy and Equals can call into them on a freshly
        ''' built object.
        ''' </summary>
        Private myPServerList As New Parameter.CPServerList
        Public Property PServerList() As Parameter.CPServerList
            Get
                Return Me.myPServerList
            End Get
            Set(ByVal value As Parameter.CPServerList)
                Me.myPServerList = value
            End Set
        End Property
        Private myNPrinterList As New Parameter.CNPrinterList
        Public Property NPrinterList() As Parameter.CNPrinterList
            Get
                Return Me.myNPrinterList
            End Get
            Set(ByVal value As Parameter.CNPrinterList)
                Me.myNPrinterList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' Strings are assigned directly because they are immutable. Each list is set from its own
        ''' Copy result.
        ''' </summary>
        Public Function Copy() As CNetWare
            Dim obj As New CNetWare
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
        ''' Runs ordinal string checks in declaration order, and the first mismatch returns False.
        ''' objInfo, this instance's strings and both lists must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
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
#End Region

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, or numeric text. Empty or other
                ' text raises InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(value) writes "True" or "False", which the getter parses back.
                Me.myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                ' Uses the same pairing for EnableIpx. A stored "1" reads True, but setting True
                ' then stores "True", which Equals treats as different from "1".
                Return CBool(Me.myEnableIpx)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableIpx = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                ' Uses the same CBool/CStr pairing for EnableAuthenticationSystem, whose default
                ' "True" reads as True.
                Return CBool(Me.myEnableAuthenticationSystem)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableAuthenticationSystem = CStr(value)
            End Set
        End Property
    End Class
End Namespace
