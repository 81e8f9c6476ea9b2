' Keeps the NetWare settings as five string fields and two list objects for XML serialization.
' FrameType and PrintMode hold one of the text constants declared here. The yes/no fields hold
' "True"/"False" text behind XmlIgnore Boolean views. Copy shares the strings and calls each
' list's own Copy. Equals compares the strings ordinally, then each list through its own Equals,
' and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' ネットワークを表すクラス（「管理設定-ネットワーク設定-NetWare設定」設定画面用）
    ''' </summary>
    <XmlType(NameSpace:="DataObjectV23.Device.AdminSetting.Network")> _
    Public Class CNetWare

        ''' <summary>
        ''' Limits of one entry for each list, exposed to callers. Neither the list setters nor Copy
        ''' check list size against them.
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1
        Public Const NPrinterList_MAX As Integer = 1

        Private myEnable As String = "False"
        Private myFrameType As String = FrameType_Auto
        Private myPrintMode As String = PrintMode_PServer
        ''' <summary>
        ''' Unlike the other flags, this one starts as "True", so IsEnableAuthenticationSystem is
        ''' True on a new instance.
        ''' </summary>
        Private myEnableAuthenticationSystem As String = CType(True, String)
        Private myEnableIpx As String = CType(False, String)
        ''' <summary>
        ''' Both lists are created up front so that Copy and Equals can call into them without a
        ''' check. Assigning Nothing through a setter makes both throw.
        ''' </summary>
        Private myPServerList As New CPServerList
        Private myNPrinterList As New CNPrinterList

#Region " プロパティ "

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

        ' ﾌﾚｰﾑタイプ
        Public Const FrameType_Auto As String = "Auto"
        ''' <summary>
        ''' Frame type texts are stored verbatim, and FrameType starts as FrameType_Auto. The setter
        ''' accepts text outside this set without complaint, and Equals then compares it ordinally.
        ''' </summary>
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>
        ''' PrintMode starts as PrintMode_PServer. Both lists are kept, copied and compared whatever
        ''' mode is set.
        ''' </summary>
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"

#End Region

#Region " コンストラクタ "

        Public Sub New()
        End Sub

#End Region

#Region " 機能 "

        ''' <summary>
        ''' The strings are immutable and shared; independence of the two lists from this instance
        ''' rests on their own Copy methods.
        ''' </summary>
        Public Function Copy() As CNetWare
            Dim result As New CNetWare
            With result
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy
                .NPrinterList = Me.NPrinterList.Copy
            End With
            Return result
        End Function

        ''' <summary>
        ''' Typed overload, so calls through Object use reference equality. A Nothing objInfo or a
        ''' Nothing field on this instance throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.FrameType.Equals(.FrameType) = False Then Return False
                If Me.PrintMode.Equals(.PrintMode) = False Then Return False
                If Me.EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) = False Then Return False
                If Me.EnableIpx.Equals(.EnableIpx) = False Then Return False
                If Me.PServerList.Equals(.PServerList) = False Then Return False
                If Me.NPrinterList.Equals(.NPrinterList) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' This and the two views below convert by VB rules: "True"/"False" in any case or numeric
        ''' text, else InvalidCastException. Their setters write "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return CType(myEnableIpx, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnableIpx = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                Return CType(myEnableAuthenticationSystem, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnableAuthenticationSystem = CType(Value, String)
            End Set
        End Property

#End Region

    End Class

End Namespace
