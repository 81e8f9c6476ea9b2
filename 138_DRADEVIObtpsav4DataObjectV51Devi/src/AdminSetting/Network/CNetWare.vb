' Holds the NetWare settings as an object that XmlSerializer can read and write: string flags and
' choices with defaults, plus the PServerList and NPrinterList collections. Copy and Equals walk
' the same seven members in the same order. Copy hands both lists to their own Copy, and Equals
' returns False at the first mismatch. The XmlIgnore Boolean properties are views over the same
' backing strings, so reading or writing either form touches one value.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="NetWare")> _
    Public Class CNetWare
#Region "Constants"
        ' [PServerList].Length
        Public Const PServerList_MAX As Integer = 1
        ' [NPrinterList].Length
        Public Const NPrinterList_MAX As Integer = 1
        ' [FrameType]
        Public Const FrameType_Auto As String = "Auto"
        ''' <summary>
        ''' FrameType values, with Auto above as the default. The FrameType property accepts any
        ''' string.
        ''' </summary>
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"
        ' [PrintMode]
        Public Const PrintMode_PServer As String = "PServer"
        ''' <summary>
        ''' PrintMode values, with PServer above as the default.
        ''' </summary>
        Public Const PrintMode_NPrinter As String = "NPrinter"
#End Region

#Region "Constructors / Destructor"
        Public Sub New()
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CNetWare
            ' Strings are assigned directly. The two lists are cloned through their own Copy, so
            ' both must be non-Nothing.
            Dim Obj As New CNetWare
            With Obj
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy()
                .NPrinterList = Me.NPrinterList.Copy()
            End With
            Return Obj
        End Function

        ''' <summary>
        ''' Overloads, so it applies only when the argument is typed as CNetWare. String members are
        ''' compared ordinally and case-sensitively, and Me's members must be non-Nothing because
        ''' Equals is called on them.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            Dim tmpObjInfo As CNetWare = objInfo 'キャスト

            If Not Me.Enable.Equals(tmpObjInfo.Enable) Then
                Return False
            End If
            If Not Me.FrameType.Equals(tmpObjInfo.FrameType) Then
                Return False
            End If
            If Not Me.PrintMode.Equals(tmpObjInfo.PrintMode) Then
                Return False
            End If
            If Not Me.EnableAuthenticationSystem.Equals(tmpObjInfo.EnableAuthenticationSystem) Then
                Return False
            End If
            If Not Me.EnableIpx.Equals(tmpObjInfo.EnableIpx) Then
                Return False
            End If
            ' List equality is whatever the list types' Equals defines. These calls only forward
            ' to it.
            If Not Me.PServerList.Equals(tmpObjInfo.PServerList) Then
                Return False
            End If
            If Not Me.NPrinterList.Equals(tmpObjInfo.NPrinterList) Then
                Return False
            End If
            Return True

        End Function

#End Region

#Region "Properties"

        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored as "False"/"True" text, which IsEnable parses with CBool.
        ''' </summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' FrameType
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property
        Private myFrameType As String = FrameType_Auto

        ''' <summary>
        ''' PrintMode
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property
        Private myPrintMode As String = PrintMode_PServer

        ''' <summary>
        ''' EnableAuthenticationSystem
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "True", unlike Enable and EnableIpx, which start as "False".
        ''' </summary>
        Private myEnableAuthenticationSystem As String = CStr(True)

        ''' <summary>
        ''' EnableIpx
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property
        Private myEnableIpx As String = CStr(False)

        ''' <summary>
        ''' PServerList
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PServerList() As CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As CPServerList)
                myPServerList = Value
            End Set
        End Property
        ''' <summary>
        ''' PServerList_MAX and NPrinterList_MAX declare a length of 1 for these lists, but no
        ''' member of this class checks a list's length.
        ''' </summary>
        Private myPServerList As New CPServerList()

        ''' <summary>
        ''' NPrinterList
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NPrinterList() As CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property
        Private myNPrinterList As New CNPrinterList()

        ''' <summary>
        ''' IsEnable
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case, or a number with nonzero meaning True.
                ' Empty or other text raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so the serialized Enable follows the Boolean.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsEnableIpx
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return CBool(myEnableIpx)
            End Get
            Set(ByVal value As Boolean)
                myEnableIpx = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' IsEnableAuthenticationSystem
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                ' Same conversion, applied to EnableAuthenticationSystem. With the default field
                ' value this reads True.
                Return CBool(myEnableAuthenticationSystem)
            End Get
            Set(ByVal value As Boolean)
                myEnableAuthenticationSystem = CStr(value)
            End Set
        End Property
#End Region
    End Class
End Namespace
