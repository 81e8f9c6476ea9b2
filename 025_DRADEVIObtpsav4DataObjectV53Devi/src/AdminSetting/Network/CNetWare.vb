' Holds the NetWare network settings as a record that XmlSerializer writes under the type name
' "NetWare". The flags are stored as "True"/"False" strings, with XmlIgnore'd Boolean wrappers for
' code that works with them. Frame type and print mode are strings chosen from the constants
' declared here. Two child list objects are created in the constructor. Copy copies those lists
' through their own Copy, and Equals compares them through their own Equals.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="NetWare")> _
    Public Class CNetWare

        Private myEnable As String
        Private myFrameType As String
        Private myPrintMode As String
        Private myEnableAuthenticationSystem As String
        Private myEnableIpx As String
        Private myPServerList As CPServerList
        Private myNPrinterList As CNPrinterList

        ''' <summary>
        ''' Maximum counts for the two lists. Nothing in this class enforces them, so callers must
        ''' check the list sizes against them.
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1                '最大数

        Public Const NPrinterList_MAX As Integer = 1                '最大数

        ''' <summary>
        ''' Values expected in FrameType; the default is FrameType_Auto. The property accepts any
        ''' string.
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>
        ''' Values expected in PrintMode; the default is PrintMode_PServer.
        ''' </summary>
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        Public Property FrameType() As String
            Get
                FrameType = myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property


        Public Property PrintMode() As String
            Get
                PrintMode = myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property


        Public Property EnableAuthenticationSystem() As String
            Get
                EnableAuthenticationSystem = myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property


        Public Property EnableIpx() As String
            Get
                EnableIpx = myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property


        Public Property PServerList() As CPServerList
            Get
                PServerList = myPServerList
            End Get
            Set(ByVal Value As CPServerList)
                myPServerList = Value
            End Set
        End Property


        Public Property NPrinterList() As CNPrinterList
            Get
                NPrinterList = myNPrinterList
            End Get
            Set(ByVal Value As CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property


        Public Sub New()

            myEnable = "False"
            myFrameType = FrameType_Auto
            myPrintMode = PrintMode_PServer
            ' Under Option Strict Off, True is stored as the string "True" and False as "False",
            ' matching the text in myEnable.
            myEnableAuthenticationSystem = True
            myEnableIpx = False
            myPServerList = New CPServerList()
            myNPrinterList = New CNPrinterList()

        End Sub

        ''' <summary>
        ''' bufNetWare refers to the same object as objInfo, so the assignments in the With block
        ''' fill in the instance that is returned. Strings are assigned directly; the two lists are
        ''' copied through their own Copy so the copy does not share them.
        ''' </summary>
        Public Function Copy() As CNetWare
            Dim objInfo As CNetWare
            Dim bufNetWare As CNetWare

            objInfo = New CNetWare

            bufNetWare = objInfo

            'ＮｅｔＷａｒｅ
            With bufNetWare
                .Enable = Enable
                .FrameType = FrameType
                .PrintMode = PrintMode
                .EnableAuthenticationSystem = EnableAuthenticationSystem
                .EnableIpx = EnableIpx
                .PServerList = PServerList.Copy
                .NPrinterList = NPrinterList.Copy
            End With


            Return objInfo
        End Function


        ''' <summary>
        ''' Needs objInfo and every property on this instance to be non-Nothing. It compares all
        ''' seven properties, the strings ordinally and case-sensitively and the lists through their
        ''' own Equals, and returns False at the first mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetWare) As Boolean
            Dim buf As CNetWare

            buf = objInfo

            'ＮｅｔＷａｒｅ
            If Not Enable.Equals(buf.Enable) Then Return False
            If Not FrameType.Equals(buf.FrameType) Then Return False
            If Not PrintMode.Equals(buf.PrintMode) Then Return False
            If Not EnableAuthenticationSystem.Equals(buf.EnableAuthenticationSystem) Then Return False
            If Not EnableIpx.Equals(buf.EnableIpx) Then Return False
            If Not PServerList.Equals(buf.PServerList) Then Return False
            If Not NPrinterList.Equals(buf.NPrinterList) Then Return False

            buf = Nothing

            Return True
        End Function

        ''' <summary>
        ''' These wrappers are excluded from XML. They convert the stored strings, so "True" reads
        ''' as True and setting False stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Text that is not "True", "False" or numeric fails the implicit conversion with
                ' InvalidCastException; for example "On" cannot be read through this property.
                Dim bufEnable As Boolean = myEnable
                Return bufEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Dim bufEnable As Boolean = myEnableIpx
                Return bufEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Dim bufEnable As Boolean = myEnableAuthenticationSystem
                Return bufEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = Value
            End Set
        End Property

    End Class
End Namespace
