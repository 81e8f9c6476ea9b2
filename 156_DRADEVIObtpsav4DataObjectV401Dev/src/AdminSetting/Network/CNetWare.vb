' Holds the NetWare settings that XmlSerializer writes under the type name NetWare. The enable,
' IPX and authentication flags are "True"/"False" text, the frame type and print mode are named
' strings, and there are two nested server lists. Copy creates a new instance, copies each field
' and calls Copy on both lists so the clone's lists are independent. Equals compares the same
' fields and returns False at the first difference. The XmlIgnore Is* properties expose the flag
' strings as Booleans through Visual Basic's implicit conversion and write back "True" or "False".
Imports System.Xml.Serialization

Namespace AdminSetting.Network
''' <summary>
''' NetWare
''' </summary>
<System.xml.serialization.XmlTypeAttribute(TypeName:="NetWare")> _
Public Class CNetWare

#Region "Constant member"
    ''' <summary>
    ''' プリントサーバー二個リスト数
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PServerList_MAX As Integer = 1

    ''' <summary>
    ''' Nプリンタ,キューサーバーリスト数
    ''' </summary>
    ''' <remarks></remarks>
    Public Const NPrinterList_MAX As Integer = 1

#End Region

#Region "メンバー変数"

    '-------------------------------------------------------------------------------
    ' イネーブル(使用可能であればTrueを設定します)
    '-------------------------------------------------------------------------------
    Private myEnable As String = "False"
    Public Property Enable() As String
        Get
            Return (Me.myEnable)
        End Get
        Set(ByVal value As String)
            Me.myEnable = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' フレームタイプ
    '-------------------------------------------------------------------------------
    Private myFrameType As String = FrameType_Auto

    ''' <summary>
    ''' The default is "Auto". FrameType accepts any string, and nothing in this class checks it
    ''' against these names.
    ''' </summary>
    Public Const FrameType_Auto As String = "Auto"
    Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
    Public Const FrameType_EthernetII As String = "EthernetII"
    Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
    Public Const FrameType_EthernetSnap As String = "EthernetSnap"

    Public Property FrameType() As String
        Get
            Return myFrameType
        End Get
        Set(ByVal value As String)
            myFrameType = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' プリントモード
    '-------------------------------------------------------------------------------
    Private myPrintMode As String = PrintMode_PServer

    ''' <summary>
    ''' The default print mode is PServer. PrintMode takes any string in the same way FrameType
    ''' does.
    ''' </summary>
    Public Const PrintMode_PServer As String = "PServer"
    Public Const PrintMode_NPrinter As String = "NPrinter"

    Public Property PrintMode() As String
        Get
            Return myPrintMode
        End Get
        Set(ByVal value As String)
            myPrintMode = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' 認証方式を有効にする(使用可能であればTrueを設定します)
    '-------------------------------------------------------------------------------
    Private myEnableAuthenticationSystem As String = True
    ''' <summary>
    ''' Initialized from the Boolean True, so the stored text is "True" and authentication starts
    ''' enabled, while Enable and EnableIpx start as "False".
    ''' </summary>
    Public Property EnableAuthenticationSystem() As String
        Get
            Return (Me.myEnableAuthenticationSystem)
        End Get
        Set(ByVal value As String)
            Me.myEnableAuthenticationSystem = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' IPXを有効にする(使用可能であればTrueを設定します)
    '-------------------------------------------------------------------------------
    Private myEnableIpx As String = False
    Public Property EnableIpx() As String
        Get
            Return (Me.myEnableIpx)
        End Get
        Set(ByVal value As String)
            Me.myEnableIpx = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' プリントサーバーリスト
    '-------------------------------------------------------------------------------
    Private myPServerList As New Parameter.CPServerList
    ''' <summary>
    ''' Both lists are created with the instance because Copy and Equals call into them without a
    ''' Nothing check. Assigning Nothing here would make those calls throw.
    ''' </summary>
    Public Property PServerList() As Parameter.CPServerList
        Get
            Return (Me.myPServerList)
        End Get
        Set(ByVal value As Parameter.CPServerList)
            Me.myPServerList = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' NプリンターQ/Pプリントサーバーリスト
    '-------------------------------------------------------------------------------
    Private myNPrinterList As New Parameter.CNPrinterList
    Public Property NPrinterList() As Parameter.CNPrinterList
        Get
            Return (Me.myNPrinterList)
        End Get
        Set(ByVal value As Parameter.CNPrinterList)
            Me.myNPrinterList = value
        End Set
    End Property

#End Region

#Region " Constructor "
    ''' <summary>
    '''  Constructor()
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
    End Sub
#End Region

#Region " Copy/Equals "
    ''' <summary>
    ''' Copy()
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Copy() As CNetWare

        ' The clone starts from defaults, so each field has to be assigned below for it to carry
        ' the source value.
        Dim objInfo As New CNetWare

        With objInfo
            .Enable = Me.Enable
            .FrameType = Me.FrameType
            .PrintMode = Me.PrintMode
            .EnableAuthenticationSystem = Me.EnableAuthenticationSystem
            .EnableIpx = Me.EnableIpx
            ' The lists are copied through their own Copy, so changing a server entry in the clone
            ' leaves this instance's lists unchanged.
            .PServerList = Me.PServerList.Copy
            .NPrinterList = Me.NPrinterList.Copy
        End With

        Return (objInfo)

    End Function

    ''' <summary>
    ''' Equals()
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CNetWare) As Boolean

        With objInfo
            ' Ordinal, case-sensitive string comparison that stops at the first mismatch. The
            ' lists use their own Equals, and objInfo must not be Nothing.
            If Not Me.Enable.Equals(.Enable) Then Return (False)
            If Not Me.FrameType.Equals(.FrameType) Then Return (False)
            If Not Me.PrintMode.Equals(.PrintMode) Then Return (False)
            If Not Me.EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) Then Return (False)
            If Not Me.EnableIpx.Equals(.EnableIpx) Then Return (False)
            If Not Me.PServerList.Equals(.PServerList) Then Return (False)
            If Not Me.NPrinterList.Equals(.NPrinterList) Then Return (False)
        End With

        Return (True)

    End Function
#End Region

#Region "コンバート用特殊変換（Xmlシリアライズ対象除外)"
    ''' <summary>
    ''' イネーブル(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Implicit conversion reads "True" or "False" in any case, and reads a numeric string
            ' by value ("0" gives False). Other text such as "On" throws InvalidCastException.
            Return Me.myEnable
        End Get
        Set(ByVal value As Boolean)
            ' Stores "True" or "False", keeping the text form that Enable is serialized with.
            Me.myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' IPXを有効にする(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnableIpx() As Boolean
        Get
            Return Me.myEnableIpx
        End Get
        Set(ByVal value As Boolean)
            Me.myEnableIpx = value
        End Set
    End Property

    ''' <summary>
    ''' 認証方式を有効にする(に対してのbool版)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnableAuthenticationSystem() As Boolean
        Get
            ' Because the field defaults to "True", this reads True on a new instance, unlike
            ' IsEnable and IsEnableIpx.
            Return Me.myEnableAuthenticationSystem
        End Get
        Set(ByVal value As Boolean)
            Me.myEnableAuthenticationSystem = value
        End Set
    End Property
#End Region

End Class
End Namespace
