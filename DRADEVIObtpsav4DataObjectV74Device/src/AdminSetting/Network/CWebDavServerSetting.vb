' Holds the WebDAV server settings: the enable state, SSL mode, counter passwords and an
' initial-password check. The XML serializer writes these string fields under the namespace given
' on the class, and Boolean views marked XmlIgnore serve code that wants flags. Enable and
' InitialPasswordCheck store the "On"/"Off" texts of the public constants, and their Is* wrappers
' translate to and from Boolean. Copy transfers values through the properties. Equals judges
' sameness partly by the Boolean views and partly by raw text, and checks the counter password
' only in write mode. ReinputPass is neither copied nor compared.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' WebDAVサーバ設定情報
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
        Public Class CWebDavServerSetting
            ''' <summary>
            ''' 有効無効設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myEnable As String = ENABLE_OFF
            ''' <summary>
            ''' SSL設定
            ''' </summary>
            ''' <remarks></remarks>
            Private mySSL As String = SSL_OFF
            ''' <summary>
            ''' カウンタパスワード
            ''' </summary>
            ''' <remarks></remarks>
            Private myCounterPassword As String = ""
            ''' <summary>
            ''' カウンタパスワード編集フラグ
            ''' </summary>
            ''' <remarks></remarks>
            Private myCounterPasswordWrite As Boolean = False
            ''' <summary>
            ''' 現在登録されているカウンタパスワード
            ''' </summary>
            ''' <remarks></remarks>
            Private myCurrentCounterPassword As String = ""
            ''' <summary>
            ''' 初期パスワード(0000000)チェックON/OFF
            ''' </summary>
            ''' <remarks></remarks>
            Private myInitialPasswordCheck As String = ""

            ''' <summary>
            ''' 有効/無効状態の設定:有効
            ''' </summary>
            ''' <remarks></remarks>
            Public Const ENABLE_ON As String = "On"
            ''' <summary>
            ''' 有効/無効状態の設定:無効
            ''' </summary>
            ''' <remarks></remarks>
            Public Const ENABLE_OFF As String = "Off"

            ''' <summary>
            ''' SSL状態の設定:SSLを使用しない
            ''' </summary>
            ''' <remarks></remarks>
            Public Const SSL_OFF As String = "Off"
            ''' <summary>
            ''' SSL状態の設定:SSLのみを使用する
            ''' </summary>
            ''' <remarks></remarks>
            Public Const SSL_ONLY As String = "SslOnly"
            ''' <summary>
            ''' SSL状態の設定:両方を使用する
            ''' </summary>
            ''' <remarks></remarks>
            Public Const SSL_BOTH As String = "SslBoth"

            ''' <summary>
            ''' Backing field for ReinputPass. The property's XmlIgnore keeps it out of XML, and
            ''' Copy does not transfer it, so a copy starts with "".
            ''' </summary>
            Private myReinputPass As String = ""


            ''' <summary>
            ''' 有効無効設定を設定または取得します
            ''' </summary>
            ''' <value>有効無効設定</value>
            ''' <returns>有効無効設定</returns>
            ''' <remarks></remarks>
            Public Property Enable() As String
                Get
                    Return myEnable
                End Get
                Set(ByVal Value As String)
                    ' The text is stored as given. Only the exact text "On" (ENABLE_ON) reads back
                    ' as enabled through IsEnable; "", "on" or anything else reads as disabled.
                    Me.myEnable = Value
                End Set
            End Property
            ''' <summary>
            '''  SSL設定を設定または取得します
            ''' </summary>
            ''' <value>有効無効状態：SSL_OFF, SSL_ONLY, SSL_BOTH</value>
            ''' <returns>有効無効状態：SSL_OFF, SSL_ONLY, SSL_BOTH</returns>
            ''' <remarks></remarks>
            Public Property Ssl() As String
                Get
                    Return mySSL
                End Get
                Set(ByVal Value As String)
                    ' The value is stored without being checked against SSL_OFF, SSL_ONLY or
                    ' SSL_BOTH.
                    Me.mySSL = Value
                End Set
            End Property
            ''' <summary>
            ''' 現在登録されているカウンタパスワードを設定または取得します
            ''' </summary>
            ''' <value>現在登録されているカウンタパスワード</value>
            ''' <returns>現在登録されているカウンタパスワード</returns>
            ''' <remarks></remarks>
            Public Property CurrentCounterPassword() As String
                Get
                    Return myCurrentCounterPassword
                End Get
                Set(ByVal Value As String)
                    Me.myCurrentCounterPassword = Value
                End Set
            End Property
            ''' <summary>
            ''' カウンタパスワードを設定または取得します
            ''' </summary>
            ''' <value>カウンタパスワード</value>
            ''' <returns>カウンタパスワード</returns>
            ''' <remarks></remarks>
            Public Property CounterPassword() As String
                Get
                    Return myCounterPassword
                End Get
                Set(ByVal Value As String)
                    Me.myCounterPassword = Value
                End Set
            End Property
            ''' <summary>
            ''' 初期パスワードチェックを設定または取得します
            ''' </summary>
            ''' <value>初期パスワードチェック：ON, OFF</value>
            ''' <returns>初期パスワードチェック：ON, OFF</returns>
            ''' <remarks></remarks>
            Public Property InitialPasswordCheck() As String
                Get
                    ' The field starts as "" rather than "Off". It becomes "Off" only after
                    ' IsInitialPasswordCheck is read, or is set to False.
                    Return myInitialPasswordCheck
                End Get
                Set(ByVal Value As String)
                    Me.myInitialPasswordCheck = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' Only the field initialisers run. Enable and Ssl start as "Off", the three
                ' password texts and the initial-password check start as "", and the write flag
                ' starts as False.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>CWebDavServerSetting オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CWebDavServerSetting
                Dim dstCWebDavServerSetting As New CWebDavServerSetting
                With dstCWebDavServerSetting
                    .Enable = Me.Enable
                    .Ssl = Me.Ssl
                    .CounterPassword = Me.CounterPassword
                    ' The write flag is kept out of XML. Copying it here is therefore the only way
                    ' a duplicate keeps write mode.
                    .IsCounterPasswordWrite = Me.IsCounterPasswordWrite
                    .CurrentCounterPassword = Me.CurrentCounterPassword
                    .InitialPasswordCheck = Me.InitialPasswordCheck
                End With
                Return dstCWebDavServerSetting
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CWebDavServerSetting) As Boolean
                ' objInfo must not be Nothing, because every check below reads its members.
                With objInfo
                    ' VB evaluates the two comparisons left to right, so this line reads
                    ' (Me.IsEnable = .IsEnable) = False. It returns False only when the Boolean
                    ' views differ. Because it compares IsEnable rather than the raw text, "Off"
                    ' and "" count as equal: both are disabled.
                    If Me.IsEnable = .IsEnable = False Then Return (False)
                    ' VB's = operator on strings treats Nothing as "". Unlike the String.Equals
                    ' checks further down, this line cannot throw when Ssl is Nothing.
                    If Me.Ssl = .Ssl = False Then Return (False)
                    If Me.IsCounterPasswordWrite = .IsCounterPasswordWrite = False Then Return (False)
                    ' The counter password matters only when both sides are in write mode. For
                    ' example, two settings with the flag False and passwords "a" and "b" still
                    ' count as equal.
                    If Me.IsCounterPasswordWrite = True Then
                        If Me.CounterPassword = .CounterPassword = False Then Return (False)
                    End If
                    ' From here on, raw text is compared with String.Equals, so Me's values must
                    ' not be Nothing. For InitialPasswordCheck, "" and "Off" count as different
                    ' even though both read as False through IsInitialPasswordCheck.
                    If Me.CurrentCounterPassword.Equals(.CurrentCounterPassword) = False Then Return (False)
                    If Me.InitialPasswordCheck.Equals(.InitialPasswordCheck) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' 有効無効設定を設定または取得します
            ''' </summary>
            ''' <value>True:有効 / False:無効</value>
            ''' <returns>True:有効 / False:無効</returns>
            ''' <remarks></remarks>
            <XmlIgnore()> _
            Public Property IsEnable() As Boolean
                Get
                    If Me.myEnable = ENABLE_ON Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myEnable = ENABLE_ON
                    Else
                        Me.myEnable = ENABLE_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' カウンタパスワード編集フラグを設定または取得します
            ''' </summary>
            ''' <value>True:書き込みモード/False:読み込みモード</value>
            ''' <returns>True:書き込みモード/False:読み込みモード</returns>
            ''' <remarks></remarks>
            <XmlIgnore()> _
            Public Property IsCounterPasswordWrite() As Boolean
                Get
                    Return myCounterPasswordWrite
                End Get
                Set(ByVal Value As Boolean)
                    Me.myCounterPasswordWrite = Value
                End Set
            End Property
            ''' <summary>
            ''' 初期パスワードチェックを設定または取得します
            ''' </summary>
            ''' <value>True:On  / False:Off</value>
            ''' <returns>True:On / False:Off</returns>
            ''' <remarks></remarks>
            <XmlIgnore()> _
            Public Property IsInitialPasswordCheck() As Boolean
                Get
                    ' Reading this property has a side effect. A Nothing or empty field is
                    ' rewritten to "Off" before the test, so afterwards InitialPasswordCheck
                    ' returns "Off", and Equals and the XML output see that text.
                    If myInitialPasswordCheck Is Nothing OrElse myInitialPasswordCheck.Length() = 0 Then myInitialPasswordCheck = ENABLE_OFF
                    ' Only the exact, case-sensitive text "On" yields True. "on" or any other
                    ' value yields False.
                    If myInitialPasswordCheck.Equals(ENABLE_ON) Then
                        Return (True)
                    Else
                        Return (False)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    ' Writing always leaves one of the two constant texts, so after any assignment
                    ' the getter's normalisation has nothing to do.
                    If Value Then
                        myInitialPasswordCheck = ENABLE_ON
                    Else
                        myInitialPasswordCheck = ENABLE_OFF
                    End If
                End Set
            End Property

            ''' <summary>
            ''' 再入力パスワードを取得または設定します
            ''' </summary>
            ''' <value>再入力パスワード</value>
            ''' <returns>再入力パスワード</returns>
            ''' <remarks></remarks>
            <XmlIgnore()> _
            Public Property ReinputPass() As String
                Get
                    Return myReinputPass
                End Get
                Set(ByVal Value As String)
                    Me.myReinputPass = Value
                End Set
            End Property

        End Class

End Namespace
