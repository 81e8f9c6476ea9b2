Option Strict Off
Imports System
Imports System.Collections.Generic
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Network

#Region "CNetWare"

    ''' <summary>
    ''' This class provides storage function and display function of network for Netware tag.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="NetWare")> Public Class CNetWare

#Region "Variable Declare"

        ''' <summary>
        ''' Enable, EnableAuthenticationSystem and EnableIpx hold "True"/"False" text. The Boolean
        ''' views IsEnable, IsEnableIpx and IsEnableAuthenticationSystem convert this text under
        ''' Option Strict Off. Text that is neither a Boolean word nor a number, such as "On" or "",
        ''' makes those getters throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"                    'Whether the NetWare can be used or not ("True" / "False").
        ''' <summary>
        ''' FrameType takes the FrameType_* constants and PrintMode takes the PrintMode_* constants.
        ''' The setters accept any text without checking it.
        ''' </summary>
        Private myFrameType As String = FrameType_Auto          'Setting the frame type for Netware.
        Private myPrintMode As String = PrintMode_PServer       'Setting the print mode for Netware.

        '2006/08/04
        Private myEnableAuthenticationSystem As String = True                            '"True"/"False"
        '/2006/08/04
        Private myEnableIpx As String = False                           ' "False" / "True"
        Private myPServerList As New Parameter.CPServerList     'Setting the P-Server list for Netware.
        Private myNPrinterList As New Parameter.CNPrinterList   'Setting the N-Printer list for Netware.
#End Region

#Region "Constant"

        ''' <summary>
        ''' Nothing in this class checks PServerList or NPrinterList against these limits. Code that
        ''' fills the lists has to keep to them.
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1             'Setting the maximum number of P-Server entries.
        Public Const NPrinterList_MAX As Integer = 1            'Setting the maximum number of N-Printer entries.

#Region "FrameType"

        Public Const FrameType_Auto As String = "Auto"                  'Setting the frame type "Auto".
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"    'Setting the frame type "Ethernet802_3".
        Public Const FrameType_EthernetII As String = "EthernetII"      'Setting the frame type "EthernetII".
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"    'Setting the frame type "Ethernet802_2".
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"      'Setting the frame type "EthernetSnap".

#End Region

#Region "PrintMode"

        Public Const PrintMode_PServer As String = "PServer"        'Setting the print mode "PServer".
        Public Const PrintMode_NPrinter As String = "NPrinter"      'Setting the print mode "NPrinter".

#End Region

#End Region

        'ACCESSOR FOR PROPERTIES

#Region "Accessor"

        Public Property Enable() As String                          'Whether the NetWare service can be used or not.
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property FrameType() As String                       'Setting the frame type for Netware.
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property

        Public Property PrintMode() As String                       'Setting the print mode for Netware.
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property

        '2006/08/04
        Public Property EnableAuthenticationSystem() As String                        'Whether the AuthenticationSystem can be used or not ("True" / "False").
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
        '2006/08/04

        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property


        Public Property PServerList() As Parameter.CPServerList  'Setting the P-Server list for Netware.
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As Parameter.CPServerList)
                myPServerList = Value
            End Set
        End Property

        Public Property NPrinterList() As Parameter.CNPrinterList    'Setting the N-Printer list for Netware.
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As Parameter.CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property

#End Region

#Region "Function"

        ''' <summary>
        ''' The strings are shared, which is harmless because strings are immutable. Each list goes
        ''' through its own Copy rather than handing over the reference. A Nothing list throws
        ''' NullReferenceException here.
        ''' </summary>
        Public Function Copy() As CNetWare

            Dim objInfo As New CNetWare()

            With objInfo
                .Enable = Enable
                .FrameType = FrameType
                .PrintMode = PrintMode
                .EnableAuthenticationSystem = EnableAuthenticationSystem
                .EnableIpx = EnableIpx
                .PServerList = PServerList.Copy()
                .NPrinterList = NPrinterList.Copy()
            End With

            Return (objInfo)

        End Function

        ''' <summary>
        ''' This does not override Object.Equals, so code typed as Object still compares references.
        ''' The string checks are ordinal and case-sensitive, so "true" and "True" differ. The first
        ''' mismatch returns False. A Nothing objInfo or a Nothing member throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetWare) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then

                    Return (False)

                End If

                If FrameType.Equals(.FrameType) = False Then

                    Return (False)

                End If

                If PrintMode.Equals(.PrintMode) = False Then

                    Return (False)

                End If

                If EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) = False Then

                    Return (False)

                End If

                If EnableIpx.Equals(.EnableIpx) = False Then

                    Return (False)

                End If

                If PServerList.Equals(.PServerList) = False Then      'Setting the P-Server list for Netware.

                    Return (False)

                End If

                If NPrinterList.Equals(.NPrinterList) = False Then   'Setting the N-Printer list for Netware.

                    Return (False)

                End If

            End With

            Return (True)

        End Function

        ''' <summary>
        ''' XmlIgnore keeps these Boolean views out of XML, so each value is stored once, as the
        ''' string property. The setter writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean                       'Whether the NetWare can be used or not.
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property

        <XmlIgnore()> Public Property IsEnableIpx() As Boolean
            Get
                Return (Me.myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableIpx = Value
            End Set
        End Property

        <XmlIgnore()> Public Property IsEnableAuthenticationSystem() As Boolean                'Whether the AuthenticationSystem can be used or not.
            Get
                Return (Me.myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableAuthenticationSystem = Value
            End Set
        End Property

#End Region

        'CONSTRUCTOR

#Region "New"

        Public Sub New()
            MyBase.New()

        End Sub

#End Region

    End Class

#End Region

End Namespace
