' Holds the NetWare network settings. It keeps string flags, option values for frame type and
' print mode, and two child lists, one for print servers and one for NPrinters. Copy and Equals
' handle the same seven members: strings are assigned or compared directly, and the two lists go
' through their own Copy and Equals. The Is* properties give Boolean views over the flag strings
' and are kept out of the XML.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="NetWare")> _
    Public Class CNetWare

        Private myEnable As String = "False"
        ''' <summary>
        ''' The defaults are FrameType Auto and PrintMode PServer, both taken from the constants
        ''' below. EnableAuthenticationSystem starts as "True", while the other two flags start as
        ''' "False".
        ''' </summary>
        Private myFrameType As String = CNetWare.FrameType_Auto
        Private myPrintMode As String = CNetWare.PrintMode_PServer
        Private myEnableAuthenticationSystem As String = "True"
        Private myEnableIpx As String = "False"
        ''' <summary>
        ''' Both lists start as new objects, so Copy and Equals can call into them on a fresh
        ''' instance.
        ''' </summary>
        Private myPServerList As New Parameter.CPServerList
        Private myNPrinterList As New Parameter.CNPrinterList

        ''' <summary>
        ''' Both list capacity constants are 1. This class does not check either list against them.
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1
        Public Const NPrinterList_MAX As Integer = 1

        ''' <summary>
        ''' These are the accepted FrameType strings. The setter stores whatever it is given, so the
        ''' constants only help callers pick a value.
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        Public Const FrameType_EthernetII As String = "EthernetII"
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"

        ''' <summary>
        ''' PrintMode picks one of these two values, and they match the two list members PServerList
        ''' and NPrinterList.
        ''' </summary>
        Public Const PrintMode_PServer As String = "PServer"
        Public Const PrintMode_NPrinter As String = "NPrinter"


        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property FrameType() As String
            Get
                Return Me.myFrameType
            End Get
            Set(ByVal Value As String)
                Me.myFrameType = Value
            End Set
        End Property

        Public Property PrintMode() As String
            Get
                Return Me.myPrintMode
            End Get
            Set(ByVal Value As String)
                Me.myPrintMode = Value
            End Set
        End Property


        ''' <summary>
        ''' Pserver<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableAuthenticationSystem() As String
            Get
                Return Me.myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                Me.myEnableAuthenticationSystem = Value
            End Set
        End Property
        ''' <summary>
        ''' Auto IP address<BR/>
        ''' ドキュメント不明のため追加<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableIpx() As String
            Get
                Return Me.myEnableIpx
            End Get
            Set(ByVal Value As String)
                Me.myEnableIpx = Value
            End Set
        End Property

        Public Property PServerList() As Parameter.CPServerList
            Get
                Return Me.myPServerList
            End Get
            Set(ByVal Value As Parameter.CPServerList)
                Me.myPServerList = Value
            End Set
        End Property

        Public Property NPrinterList() As Parameter.CNPrinterList
            Get
                Return Me.myNPrinterList
            End Get
            Set(ByVal Value As Parameter.CNPrinterList)
                Me.myNPrinterList = Value
            End Set
        End Property


        '===========================================================================
        '== メソッド名   : Copy
        '== 処理概要     : 自クラスのデータを別のインスタンスにコピーする
        '== 引  数       : なし
        '== 返  値       : CNetWare
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Copy() As CNetWare

            ' Strings are assigned as they are. Each list receives the result of its own Copy, so
            ' a list set to Nothing on the source throws NullReferenceException here.
            Dim objTarget As New CNetWare

            With objTarget
                .Enable = Me.Enable
                .FrameType = Me.FrameType
                .PrintMode = Me.PrintMode
                .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
                .EnableIpx = Me.EnableIpx
                .PServerList = Me.PServerList.Copy
                .NPrinterList = Me.NPrinterList.Copy
            End With

            Return objTarget

        End Function

        '===========================================================================
        '== メソッド名   : Equals
        '== 処理概要     : 比較する(MyClass 同士)
        '== 引  数       : なし
        '== 返  値       : True:一致 False:不一致
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean

            ' Returns False at the first difference. Strings compare ordinally and
            ' case-sensitively, so "True" and "true" differ here even though IsEnable reads both
            ' as True.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) = True Then Return False
                If Not (Me.FrameType.Equals(.FrameType)) = True Then Return False
                If Not (Me.PrintMode.Equals(.PrintMode)) = True Then Return False
                If Not (Me.EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem)) = True Then Return False
                If Not (Me.EnableIpx.Equals(.EnableIpx)) = True Then Return False
                If Not (Me.PServerList.Equals(.PServerList)) = True Then Return False
                If Not (Me.NPrinterList.Equals(.NPrinterList)) = True Then Return False
            End With

            Return True

        End Function
        ''' <summary>
        ''' CBool throws InvalidCastException for text that is neither a Boolean word nor a number,
        ''' such as an empty string. The setter always writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                Return CBool(Me.myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableIpx = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Pserver<BR/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                ' Because the default is "True", this reads True on a new instance, while IsEnable
                ' and IsEnableIpx read False.
                Return CBool(Me.myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableAuthenticationSystem = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
