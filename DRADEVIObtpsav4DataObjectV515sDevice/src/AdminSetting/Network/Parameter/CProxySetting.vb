Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Serialized under the type name "ProxySetting".
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute(Typename:="ProxySetting")> _
    Public Class CProxySetting
#Region " Const "
        ''' <summary>機能ステータス ON</summary>
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>機能ステータス OFF</summary>
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region " Variables "
        ''' <summary>インデックス</summary>
        Private myIndex As String = "1"
        ''' <summary>Ssl</summary>
        Private mySsl As String = FUNC_STATUS_OFF
        ''' <summary>アドレス</summary>
        Private myAddress As String = ""
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = "1"
        ''' <summary>Directory</summary>
        Private myDirectory As String = ""
#End Region

#Region " Property & Method "
        ''' <summary>
        ''' インデックスの取得/設定を行います。
        ''' </summary>
        ''' <typeparam name="String">インデックス</typeparam>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                ' Index defaults to "1", not to "".
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Proxy Sslの取得/設定を行います。
        ''' </summary>
        ''' <typeparam name="String">Proxy Ssl</typeparam>
        ''' <returns>Proxy Ssl</returns>
        ''' <remarks></remarks>
        Public Property Ssl() As String
            Get
                ' Holds "On" or "Off" as text and starts at "Off". IsSsl is the Boolean view.
                Return Me.mySsl
            End Get
            Set(ByVal Value As String)
                Me.mySsl = Value
            End Set
        End Property
        ''' <summary>
        ''' アドレスの取得/設定を行います。
        ''' </summary>
        ''' <typeparam name="String">アドレス</typeparam>
        ''' <returns>アドレス</returns>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As String)
                Me.myAddress = Value
            End Set
        End Property
        ''' <summary>
        ''' ポート番号の取得/設定を行います。
        ''' </summary>
        ''' <typeparam name="String">ポート番号</typeparam>
        ''' <returns>ポート番号</returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                ' Defaults to "1", not to "". No numeric check is made.
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' Directoryの取得/設定を行います。
        ''' </summary>
        ''' <typeparam name="String">Directory</typeparam>
        ''' <returns>Directory</returns>
        ''' <remarks></remarks>
        Public Property Directory() As String
            Get
                Return Me.myDirectory
            End Get
            Set(ByVal Value As String)
                Me.myDirectory = Value
            End Set
        End Property

#End Region

#Region " Constructor  & Destructor "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ </summary>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' プロキシ設定をコピーして返します。 </summary>
        ''' <returns>コピーしたプロキシ設定</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CProxySetting
            ' All values are strings, so copying them gives an independent copy.
            Dim objPrintService As New CProxySetting
            With objPrintService
                .Index = Me.Index
                .Ssl = Me.Ssl
                .Address = Me.Address
                .PortNo = Me.PortNo
                .Directory = Me.Directory
            End With
            Return objPrintService
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 対象のプロキシ設定と等しい場合にTrue、異なる場合にFalseを返します </summary>
        ''' <param name="objInfo">比較対象のプロキシ設定</param>
        ''' <returns>True-等しい / False-異なる</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CProxySetting) As Boolean
            ' objInfo must not be Nothing. The raw text is compared, so "" and "Off" differ even
            ' though IsSsl reads both as False.
            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.Ssl.Equals(.Ssl)) Then Return False
                If Not (Me.Address.Equals(.Address)) Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) Then Return False
                If Not (Me.Directory.Equals(.Directory)) Then Return False
                Return True
            End With
        End Function
#End Region


        ''' <summary>
        ''' Not serialized; Ssl is the stored form.
        ''' </summary>
        <Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsSsl() As Boolean
            Get
                ' Reading IsSsl rewrites an empty or Nothing Ssl to "Off". This changes the result
                ' of Equals against an untouched copy and changes the serialized value.
                If String.IsNullOrEmpty(Me.mySsl) Then
                    Me.mySsl = FUNC_STATUS_OFF
                End If

                ' Only the exact text "On" turns SSL on. "on" or "True" read as off.
                Return Me.mySsl.Equals(FUNC_STATUS_ON)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always leaves "On" or "Off".
                Me.mySsl = CStr(If(Value, FUNC_STATUS_ON, FUNC_STATUS_OFF))
            End Set
        End Property

    End Class
End Namespace
