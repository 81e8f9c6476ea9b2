' Holds connection settings for a WebDAV destination: user, password, folder, address, port
' number, and two on/off flags stored as the strings "On" or "Off". The flags can be read and
' written either as raw strings, which XmlSerializer writes, or as Booleans through IsProxy and
' IsSsl. Those two are excluded from XML and translate to and from the constants. The constructor
' and SetDefault both go through the Boolean setters, so the flags start as "Off" rather than
' Nothing. Copy, Equals and GetKeyString each cover the same seven fields and must change
' together.
Option Strict Off
Option Explicit On

Imports System.Text
Namespace Address.Parameter

    ''' <summary>
    ''' WebDav
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("WebDavMode")> _
Public Class CWebDavMode

#Region "定数"

        ''' <summary>Proxy サーバー経由：有</summary>
        Public Const WebDavProxy_ON As String = "On"
        ''' <summary>Proxy サーバー経由：無</summary>
        Public Const WebDavProxy_OFF As String = "Off"

        ''' <summary>セキュリティ設定：有</summary>
        Public Const WebDavSsl_ON As String = "On"
        ''' <summary>セキュリティ設定：無</summary>
        Public Const WebDavSsl_OFF As String = "Off"

#End Region


#Region "メンバー変数"

        ''' <summary>ユーザー名</summary>
        Private myUser As String = ""
        ''' <summary>パスワード</summary>
        Private myPassword As String = ""
        ''' <summary>フォルダー名</summary>
        Private myFolder As String = ""
        ''' <summary>アドレス</summary>
        Private myAddress As String = ""
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = "80"
        ''' <summary>Proxy</summary>
        Private myProxy As String
        ''' <summary>Ssl</summary>
        Private mySsl As String

#End Region

#Region "公開プロパティー"
        ''' <summary>ユーザー名</summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        ''' <summary>パスワード</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>フォルダー名</summary>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property

        ''' <summary>アドレス</summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>Proxy</summary>
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal Value As String)
                ' Any string is accepted here. IsProxy later treats only a value matching
                ' WebDavProxy_ON as True, so "" or "Yes" reads back as False.
                myProxy = Value
            End Set
        End Property

        ''' <summary>Ssl</summary>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' myProxy and mySsl have no initializer, so these setters give them "Off". Without
            ' this, Equals would call Equals on a Nothing string for Proxy and Ssl.
            IsProxy = False
            IsSsl = False
        End Sub

#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavMode
            'コピー先インスタンス
            Dim InstanceData As New CWebDavMode
            'コピー処理実行
            With InstanceData
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                ' Proxy and Ssl are copied as raw strings, so a non-standard value is kept as is
                ' rather than normalized to "On" or "Off".
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With
            Return InstanceData
        End Function


#End Region


#Region "等価比較"
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            '比較対象
            Dim Comparing As CWebDavMode = objInfo
            '等価比較
            If Not Me.User.Equals(Comparing.User) Then Return (False)
            ' Every field is compared with String.Equals, which is ordinal, and the method returns
            ' at the first mismatch. objInfo, and each field on this side, must not be Nothing.
            If Not Me.Password.Equals(Comparing.Password) Then Return (False)
            If Not Me.Folder.Equals(Comparing.Folder) Then Return (False)
            If Not Me.Address.Equals(Comparing.Address) Then Return (False)
            If Not Me.PortNo.Equals(Comparing.PortNo) Then Return (False)
            ' Flags compare as text here, so "Off" and "" are unequal even though IsProxy reads
            ' both as False.
            If Not Me.Proxy.Equals(Comparing.Proxy) Then Return (False)
            If Not Me.Ssl.Equals(Comparing.Ssl) Then Return (False)

            Return (True)
        End Function


#End Region

#Region "SetDefault"
        ''' <summary>
        ''' 初期データセット
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Writes the fields directly and restores the same starting values as the field
            ' initializers and constructor: empty strings, port "80", and both flags "Off".
            Me.myUser = ""
            Me.myPassword = ""
            Me.myFolder = ""
            Me.myAddress = ""
            ' The port stays a string, so "80" and "080" are different values to Equals.
            Me.myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub
#End Region

#Region "IsProxy"
        ''' <summary>Proxy</summary>
        <System.Xml.Serialization.XmlIgnore()> _
Public Property IsProxy() As Boolean
            Get
                ' Only WebDavProxy_ON gives True; "Off", an empty string, Nothing, or any other
                ' text all give False.
                Select Case myProxy
                    Case WebDavProxy_ON
                        Return (True)
                    Case Else
                        Return (False)
                End Select
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two constants, replacing whatever string was
                ' stored before.
                If Value = True Then
                    Me.myProxy = WebDavProxy_ON
                Else
                    Me.myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property
#End Region

#Region "IsSsl"
        ''' <summary>Ssl</summary>
        <System.Xml.Serialization.XmlIgnore()> _
Public Property IsSsl() As Boolean
            Get
                ' Same mapping as IsProxy, using the Ssl constants; Nothing or unknown text reads
                ' as False.
                Select Case mySsl
                    Case WebDavSsl_ON
                        Return (True)
                    Case Else
                        Return (False)
                End Select
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Me.mySsl = WebDavSsl_ON
                Else
                    Me.mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property
#End Region

#Region "GetKeyString"
        ''' <summary>
        ''' Joins the seven raw fields, password included, each followed by CrLf. For User "u",
        ''' Password "p", Folder "f", Address "a", PortNo "80", Proxy "Off" and Ssl "On", the result
        ''' is u, p, f, a, 80, Off, On, each ending in CrLf. A Nothing field appends nothing, but
        ''' its CrLf still follows, so field positions stay fixed.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim sb As New StringBuilder
            sb.Append(myUser)
            sb.Append(ControlChars.CrLf)
            sb.Append(myPassword)
            sb.Append(ControlChars.CrLf)
            sb.Append(myFolder)
            sb.Append(ControlChars.CrLf)
            sb.Append(myAddress)
            sb.Append(ControlChars.CrLf)
            sb.Append(myPortNo)
            sb.Append(ControlChars.CrLf)
            sb.Append(myProxy)
            sb.Append(ControlChars.CrLf)
            sb.Append(mySsl)
            sb.Append(ControlChars.CrLf)

            ' Two objects equal under Equals give the same key, since both cover the same seven
            ' fields with exact string values.
            Return sb.ToString
        End Function
#End Region

    End Class
End Namespace
