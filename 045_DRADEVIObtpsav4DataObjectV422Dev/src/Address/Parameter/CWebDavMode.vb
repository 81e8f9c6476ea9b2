' Holds WebDAV connection settings (user, password, folder, address, port, and proxy and SSL
' switches) in an XML-serializable object typed WebDavMode. Proxy and Ssl are stored as "On"/"Off"
' text that the XML sees directly, while IsProxy and IsSsl give a Boolean view over the same
' fields and are skipped by the serializer. The constructor and SetDefault both set the switches
' through those Boolean setters, so the switches start as "Off". Copy, Equals and GetKeyString
' then work over the same seven fields, and GetKeyString joins them into one newline-separated
' string.
Imports System.Xml.Serialization
Imports System.Text

Namespace Address.Parameter

    ''' <summary>
    ''' WebDavモード
    ''' </summary>
    <XmlType("WebDavMode")> _
    Public Class CWebDavMode

        ''' <summary>
        ''' WebDavプロキシON
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        ''' <summary>
        ''' WebDavプロキシOFF
        ''' </summary>
        Public Const WebDavProxy_OFF As String = "Off"
        ''' <summary>
        ''' WebDav_SslON
        ''' </summary>
        Public Const WebDavSsl_ON As String = "On"
        ''' <summary>
        ''' WebDav_SslOFF
        ''' </summary>
        Public Const WebDavSsl_OFF As String = "Off"

        ''' <summary>ユーザ名</summary>
        Private myUser As String = ""
        ''' <summary>パスワード</summary>
        Private myPassword As String = ""
        ''' <summary>フォルダ</summary>
        Private myFolder As String = ""
        ''' <summary>アドレス</summary>
        Private myAddress As String = ""
        ''' <summary>ポート番号</summary>
        Private myPortNo As String = "80"
        ''' <summary>プロキシ</summary>
        Private myProxy As String
        ''' <summary>Ssl</summary>
        Private mySsl As String

        ''' <summary>ユーザ名</summary>
        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal value As String)
                Me.myUser = value
            End Set
        End Property
        ''' <summary>パスワード</summary>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property
        ''' <summary>フォルダ</summary>
        Public Property Folder() As String
            Get
                Return Me.myFolder
            End Get
            Set(ByVal value As String)
                Me.myFolder = value
            End Set
        End Property
        ''' <summary>アドレス</summary>
        Public Property Address() As String
            Get
                Return Me.myAddress
            End Get
            Set(ByVal value As String)
                Me.myAddress = value
            End Set
        End Property
        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property
        ''' <summary>プロキシ</summary>
        Public Property Proxy() As String
            Get
                Return Me.myProxy
            End Get
            Set(ByVal value As String)
                Me.myProxy = value
            End Set
        End Property
        ''' <summary>Ssl</summary>
        Public Property Ssl() As String
            Get
                Return Me.mySsl
            End Get
            Set(ByVal value As String)
                Me.mySsl = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Setting the Boolean properties fills myProxy and mySsl with "Off", so a new instance
            ' has every one of the seven fields set before Equals or GetKeyString reads them.
            IsProxy = False
            IsSsl = False
        End Sub

        ''' <summary>
        '''  Copy機能
        ''' </summary>
        Public Function Copy() As CWebDavMode
            ' オブジェクト生成
            Dim objInstance As New CWebDavMode()
            ' The constructor call above first set Proxy and Ssl to "Off". These assignments
            ' overwrite them with this instance's text, including text other than On or Off.
            With objInstance
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            Dim workObjInfo As CWebDavMode
            workObjInfo = objInfo
            ' Every field is compared ordinally and case-sensitively, so "on" differs from "On"
            ' here even though IsProxy reads "on" as False.
            If (Not Me.User.Equals(workObjInfo.User)) Then
                Return False
            End If
            If (Not Me.Password.Equals(workObjInfo.Password)) Then
                Return False
            End If
            If (Not Me.Folder.Equals(workObjInfo.Folder)) Then
                Return False
            End If
            If (Not Me.Address.Equals(workObjInfo.Address)) Then
                Return False
            End If
            If (Not Me.PortNo.Equals(workObjInfo.PortNo)) Then
                Return False
            End If
            If (Not Me.Proxy.Equals(workObjInfo.Proxy)) Then
                Return False
            End If
            If (Not Me.Ssl.Equals(workObjInfo.Ssl)) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Restores the state of a new instance: empty strings, port "80", and both switches "Off".
        ''' </summary>
        Public Sub SetDefault()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub

        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only the exact text "On" counts as enabled; "Off", "on" or an empty string all
                ' read as False.
                If Me.myProxy = WebDavProxy_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Normalizes the field to one of the two constants, so reading IsProxy and writing
                ' it back turns any text that is not "On" into "Off".
                If value = True Then
                    Me.myProxy = WebDavProxy_ON
                Else
                    Me.myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' Same rule as IsProxy: only exact "On" reads as True.
                If Me.mySsl = WebDavSsl_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.mySsl = WebDavSsl_ON
                Else
                    Me.mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Appends the seven fields in declaration order, each followed by a newline. A default
        ''' instance yields four empty lines, then "80", "Off" and "Off". Because the password is
        ''' included, two settings that differ only in password give different keys.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim keyString As New StringBuilder
            keyString.Append(Me.myUser)
            keyString.Append(ControlChars.NewLine)
            keyString.Append(Me.myPassword)
            keyString.Append(ControlChars.NewLine)
            keyString.Append(Me.myFolder)
            keyString.Append(ControlChars.NewLine)
            keyString.Append(Me.myAddress)
            keyString.Append(ControlChars.NewLine)
            keyString.Append(Me.myPortNo)
            keyString.Append(ControlChars.NewLine)
            keyString.Append(Me.myProxy)
            keyString.Append(ControlChars.NewLine)
            keyString.Append(Me.mySsl)
            keyString.Append(ControlChars.NewLine)
            Return keyString.ToString
        End Function
    End Class

End Namespace
