' Holds the NetWare network settings as strings plus two nested list objects, which XmlSerializer
' writes under the type name NetWare. The constructor gives every field a value, and Copy and
' Equals depend on that because they call methods on each field without checking for Nothing. Copy
' builds a fresh instance and overwrites it field by field, handing the two lists to their own
' Copy methods. Equals walks the same fields and stops at the first difference. The Is* properties
' are Boolean views over the same string fields and are left out of the XML.
Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network


    ''' <summary>
    ''' NetWare 設定を表すクラス
    ''' </summary>
    <XmlType(TypeName:="NetWare")> _
    Public Class CNetWare

        ''' <summary>
        ''' プリントサーバーリスト MAX値
        ''' </summary>
        Public Const PServerList_MAX As Integer = 1
        ''' <summary>
        ''' プリンタリスト MAX値
        ''' </summary>
        Public Const NPrinterList_MAX As Integer = 1

        ''' <summary>
        ''' フレームタイプ Auto
        ''' </summary>
        Public Const FrameType_Auto As String = "Auto"
        ''' <summary>
        ''' フレームタイプ Ethernet 802.3
        ''' </summary>
        Public Const FrameType_Ethernet802_3 As String = "Ethernet802_3"
        ''' <summary>
        ''' フレームタイプ Ethernet II
        ''' </summary>
        Public Const FrameType_EthernetII As String = "EthernetII"
        ''' <summary>
        ''' フレームタイプ Ethernet 802.2
        ''' </summary>
        Public Const FrameType_Ethernet802_2 As String = "Ethernet802_2"
        ''' <summary>
        ''' フレームタイプ Ethernet Snap
        ''' </summary>
        Public Const FrameType_EthernetSnap As String = "EthernetSnap"


        ''' <summary>
        ''' プリントモード プリントサーバー
        ''' </summary>
        Public Const PrintMode_PServer As String = "PServer"
        ''' <summary>
        ''' プリントモード プリンタ
        ''' </summary>
        Public Const PrintMode_NPrinter As String = "NPrinter"

        ''' <summary>
        ''' NetWareの使用 有効/無効
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' フレームタイプ
        ''' </summary>
        Private myFrameType As String
        ''' <summary>
        ''' プリントモード
        ''' </summary>
        Private myPrintMode As String
        ''' <summary>
        ''' 認証方式を有効にする
        ''' </summary>
        Private myEnableAuthenticationSystem As String
        ''' <summary>
        ''' IPXを有効にする
        ''' </summary>
        Private myEnableIpx As String

        ''' <summary>
        ''' プリントサーバーリスト
        ''' </summary>
        Private myPServerList As CPServerList

        ''' <summary>
        ''' プリンタリスト
        ''' </summary>
        Private myNPrinterList As CNPrinterList

        ''' <summary>
        ''' NetWareの使用 有効/無効 プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>NetWareの使用 有効/無効 値</returns>
        ''' <remarks>NetWareの使用 有効/無効 プロパティー</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        ''' <summary>
        ''' フレームタイプ プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>フレームタイプ</returns>
        ''' <remarks>フレームタイプ プロパティー</remarks>
        Public Property FrameType() As String
            Get
                Return myFrameType
            End Get
            Set(ByVal Value As String)
                myFrameType = Value
            End Set
        End Property


        ''' <summary>
        ''' プリントモード プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>プリントモード</returns>
        ''' <remarks>プリントモード プロパティー</remarks>
        Public Property PrintMode() As String
            Get
                Return myPrintMode
            End Get
            Set(ByVal Value As String)
                myPrintMode = Value
            End Set
        End Property


        ''' <summary>
        ''' 認証方式を有効にする プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>認証方式を有効にする</returns>
        ''' <remarks>認証方式を有効にする プロパティー</remarks>
        Public Property EnableAuthenticationSystem() As String
            Get
                Return myEnableAuthenticationSystem
            End Get
            Set(ByVal Value As String)
                myEnableAuthenticationSystem = Value
            End Set
        End Property


        ''' <summary>
        ''' IPXを有効にする プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>IPXを有効にする</returns>
        ''' <remarks>IPXを有効にする プロパティー</remarks>
        Public Property EnableIpx() As String
            Get
                Return myEnableIpx
            End Get
            Set(ByVal Value As String)
                myEnableIpx = Value
            End Set
        End Property


        ''' <summary>
        ''' プリントサーバーリスト プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>プリントサーバーリスト</returns>
        ''' <remarks>プリントサーバーリスト プロパティー</remarks>
        Public Property PServerList() As CPServerList
            Get
                Return myPServerList
            End Get
            Set(ByVal Value As CPServerList)
                myPServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' プリンタリスト プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>プリンタリスト</returns>
        ''' <remarks>プリンタリスト プロパティー</remarks>
        Public Property NPrinterList() As CNPrinterList
            Get
                Return myNPrinterList
            End Get
            Set(ByVal Value As CNPrinterList)
                myNPrinterList = Value
            End Set
        End Property

        ''' <summary>
        ''' CNetWareクラスのインスタンスを新しく生成す
        ''' </summary>
        ''' <remarks>CNetWareクラスのインスタンスを新しく生成す</remarks>
        Public Sub New()
            ' Enable, EnableAuthenticationSystem and EnableIpx hold "True"/"False" text rather
            ' than Booleans. The literal "False" here is the same text that CStr(False) produces
            ' on the lines below, so IsEnable can read it back with CBool.
            myEnable = "False"
            ' FrameType starts at Auto. The other FrameType_ constants name the alternatives, but
            ' the FrameType setter stores any string without checking it.
            myFrameType = FrameType_Auto
            ' The print mode starts as PServer; PrintMode_NPrinter is the other value this class
            ' names.
            myPrintMode = PrintMode_PServer
            myEnableAuthenticationSystem = CStr(True)
            myEnableIpx = CStr(False)
            ' Both lists exist from construction so Copy and Equals can call into them directly.
            ' If Nothing is assigned through the PServerList or NPrinterList setter, those calls
            ' throw NullReferenceException.
            myPServerList = New CPServerList
            myNPrinterList = New CNPrinterList
        End Sub

        ''' <summary>
        ''' インスタンス内のプロパティの内容で同じ値を持つ CNetWareの新しいインスタンスを作成します
        ''' </summary>
        ''' <returns>新しいインスタンス</returns>
        ''' <remarks>インスタンス内のプロパティの内容で同じ値を持つ CNetWareの新しいインスタンスを作成します</remarks>
        Public Function Copy() As CNetWare
            ' The new instance first receives the constructor defaults, and every field is then
            ' overwritten, so no default survives into the copy.
            Dim objNetWare As New CNetWare
            With objNetWare
                ' Strings are immutable, so sharing the source's string references is enough for
                ' these five fields.
                .Enable = Enable
                .FrameType = FrameType
                .PrintMode = PrintMode
                .EnableAuthenticationSystem = EnableAuthenticationSystem
                .EnableIpx = EnableIpx
                ' The lists are not assigned directly; each goes through its own Copy. The copy
                ' therefore holds the source's list objects only if those methods return them.
                .PServerList = PServerList.Copy
                .NPrinterList = NPrinterList.Copy
            End With
            Return objNetWare
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:同じインスタンス False:異なるインスタンス</returns>
        ''' <remarks>比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetWare) As Boolean
            ' Compares field by field with ordinal, case-sensitive String.Equals, so "True" and
            ' "true" count as different. objInfo must not be Nothing, and neither may this
            ' instance's fields; a Nothing field on objInfo only makes the result False. This
            ' method is declared with Overloads, not Overrides, so a caller holding an Object
            ' reference reaches Object.Equals instead.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If FrameType.Equals(.FrameType) = False Then
                    Return False
                End If
                If PrintMode.Equals(.PrintMode) = False Then
                    Return False
                End If
                If EnableAuthenticationSystem.Equals(.EnableAuthenticationSystem) = False Then
                    Return False
                End If
                If EnableIpx.Equals(.EnableIpx) = False Then
                    Return False
                End If
                ' The two lists are compared with their own Equals methods, so their definition of
                ' equal decides the result here.
                If PServerList.Equals(.PServerList) = False Then
                    Return False
                End If
                If NPrinterList.Equals(.NPrinterList) = False Then
                    Return False
                End If
            End With
            ' Reached only when all seven comparisons above have matched.
            Return True
        End Function

#Region " IsHogeプロパティ "

        ''' <summary>
        ''' NetWareの使用 有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool converts "True"/"False" or numeric text to a Boolean. Any other text, such
                ' as an empty string read from XML, throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(Boolean) writes "True" or "False", the same spelling the constructor uses,
                ' so the string property and the XML always see consistent text.
                Me.myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' IPXを有効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableIpx() As Boolean
            Get
                ' Uses the same CBool conversion as IsEnable and throws on text that is neither
                ' Boolean text nor numeric.
                Return CBool(Me.myEnableIpx)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableIpx = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 認証方式を有効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnableAuthenticationSystem() As Boolean
            Get
                ' The default comes from CStr(True) in the constructor, so this returns True until
                ' the value is changed.
                Return CBool(Me.myEnableAuthenticationSystem)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableAuthenticationSystem = CStr(Value)
            End Set
        End Property

#End Region

    End Class

End Namespace
