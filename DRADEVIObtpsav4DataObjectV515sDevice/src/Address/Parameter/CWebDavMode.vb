' Holds WebDAV connection settings as seven strings serialized by XmlSerializer under the name
' WebDavMode. Proxy and Ssl carry "On" or "Off" text, and the XML-ignored IsProxy and IsSsl give
' Boolean views of them. The constructor and SetDefault set identical values: empty text, port
' "80" and both flags "Off", with the flags set through the Boolean setters. Copy and Equals work
' on the raw text of all seven fields. GetKeyString joins the same seven values into one key, so a
' change to any field changes the key.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType("WebDavMode")> _
    Public Class CWebDavMode

        Private myUser As String   'ユーザ
        Private myPassword As String   'パスワード
        Private myFolder As String
        Private myAddress As String   'アドレス
        ''' <summary>
        ''' The port is text; the default is "80" and nothing here checks that it is numeric.
        ''' </summary>
        Private myPortNo As String     'ポート番号
        Private myProxy As String     'プロキシー
        Private mySsl As String    'SSL

        ''' <summary>
        ''' IsProxy and IsSsl test against these exact texts and write them back.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"
        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"

#Region "プロパティー"
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal value As String)
                myFolder = value
            End Set
        End Property

        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal value As String)
                myProxy = value
            End Set
        End Property

        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal value As String)
                mySsl = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        '------------------------------------------------------------------------------'
        '　機能：コンストラクタ                                                         '
        '------------------------------------------------------------------------------'
        Public Sub New()
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            ' The Boolean setters store the canonical "Off" text in myProxy and mySsl.
            IsProxy = False
            IsSsl = False
        End Sub

#End Region

#Region "ユーティリティー"
        '-------------------------------------------------------------------------------
        '機能　: コピー処理
        '引数　: なし
        '返り値: CWebDavMode
        '-------------------------------------------------------------------------------
        Public Function Copy() As CWebDavMode

            ' All fields are strings, so a field-by-field copy changes independently of this
            ' instance.
            Dim retVal As New CWebDavMode
            With retVal
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With

            Return retVal

        End Function

        '-------------------------------------------------------------------------------
        '機能　: 等号演算子
        '詳細　: データの等価比較を行う。
        '引数　: CWebDavMode
        '返り値: 等しい = True, 等しくない = False
        '-------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            ' objInfo must not be Nothing. Fields are compared as raw, case-sensitive text, so
            ' Proxy "off" and "Off" differ even though IsProxy is False for both; a Nothing field
            ' on this side raises NullReferenceException.
            Dim cmpTo As CWebDavMode = objInfo

            'ユーザー判定
            If Not User.Equals(cmpTo.User) Then
                Return False
            End If
            'パスワード判定
            If Not Password.Equals(cmpTo.Password) Then
                Return False
            End If
            'フォルダー判定
            If Not Folder.Equals(cmpTo.Folder) Then
                Return False
            End If
            'アドレス判定
            If Not Address.Equals(cmpTo.Address) Then
                Return False
            End If
            'ポート番号判定
            If Not PortNo.Equals(cmpTo.PortNo) Then
                Return False
            End If
            'プロキシー判定
            If Not Proxy.Equals(cmpTo.Proxy) Then
                Return False
            End If
            'SSL判定
            If Not Ssl.Equals(cmpTo.Ssl) Then
                Return False
            End If

            ' Reached only when all seven fields match, checked in the order above.
            Return True
        End Function

#Region "ResetValue関連"

        '------------------------------------------------------------------------------'
        '　機能：初期化処理                                                             '
        '------------------------------------------------------------------------------'
        Public Sub SetDefault()
            ' Sets the same values as the constructor, so a reset object Equals a new CWebDavMode
            ' and gives the same key as one.
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub

#End Region

#End Region

#Region "監視用連結文字"

        ''' <summary>監視用連結文字</summary>
        ''' <returns>監視用連結文字</returns>
        ''' <remarks>
        ''' 本データオブジェクトの個々の項目をキーエレメントとして連結した文字を返す。<BR/>
        ''' 項目の値を変更していないのに内容が変更されたと判断して本データオブジェクト
        ''' に無駄な処理が行われるのを避けるため、この文字にて監視文字を使用する。<BR/>
        ''' </remarks>
        Public Function GetKeyString() As String

            ' Each value is followed by vbNewLine (CR LF), so a default object gives four empty
            ' lines, then "80", "Off" and "Off", each ending in CR LF. Append adds nothing for a
            ' Nothing string, so Nothing and empty text give the same key.
            Dim buf As New System.Text.StringBuilder

            buf.Append(myUser)
            buf.Append(vbNewLine)
            buf.Append(myPassword)
            buf.Append(vbNewLine)
            buf.Append(myFolder)
            buf.Append(vbNewLine)
            buf.Append(myAddress)
            buf.Append(vbNewLine)
            buf.Append(myPortNo)
            buf.Append(vbNewLine)
            buf.Append(myProxy)
            buf.Append(vbNewLine)
            buf.Append(mySsl)
            buf.Append(vbNewLine)

            Return buf.ToString()

        End Function

#End Region

#Region "変換プロパティー"

#Region "ON/OFF"
        ''' <summary>
        ''' XmlIgnore leaves only the Proxy text in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only the exact text "On" reads as True; "on", empty text, Nothing or anything
                ' else reads as False.
                If myProxy = WebDavProxy_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Normalizes the stored text to "On" or "Off", replacing whatever Proxy held.
                If value = True Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' Same rule as IsProxy: only the exact text "On" counts as enabled.
                If mySsl = WebDavSsl_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Equals and GetKeyString see the text written here, not the Boolean.
                If value = True Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property
#End Region
#End Region

    End Class

End Namespace
