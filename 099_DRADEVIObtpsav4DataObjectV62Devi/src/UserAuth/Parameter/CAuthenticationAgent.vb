' Models the settings for authenticating users against a directory server: an On/Off enable
' switch, a primary server setting, an alternative server setting and an edit-state flag that is
' kept out of XML. CPrintEasyAuthentication creates both server objects in its constructor, and
' its Copy and Equals hand each of them to that object's own Copy and Equals, so neither may be
' Nothing when those are called. The two server setting classes carry identical fields, defaults
' and logic: connection data such as address, ports, timeout and search base stored as strings, an
' On/Off SSL switch and referral switch with Boolean helper properties, and nested verification
' and login objects that are copied and compared through their own methods. Every On/Off value is
' stored as text so it serializes as On or Off, while the Is* wrappers translate it to Boolean and
' rewrite missing text to Off when read.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter

#Region "管理パスワード認証"

    ''' <summary>
    ''' The XML type name omits the leading C, so serialized documents use PrintEasyAuthentication;
    ''' renaming the class leaves the XML unchanged, while changing this name changes what the
    ''' serializer writes and expects.
    ''' </summary>
    <XmlType(TypeName := "PrintEasyAuthentication")> _
    Public Class CPrintEasyAuthentication

        ' serialize に付けられた名前と異なるメンバ名は serialize 対象外

#Region "const"

        ' 真偽値
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Enable holds one of these two exact strings; because the checks use case-sensitive
        ''' String.Equals, a value such as on or OFF matches neither, and IsEnable reads it as off.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "メンバー"
        ''' <summary>
        ''' Raw switch text as serialized; after deserialization it can be Nothing or empty, which
        ''' the IsEnable getter rewrites to Off when first read.
        ''' </summary>
        Private myEnable As String              ' 「On」、「Off」
        ''' <summary>
        ''' Primary server settings, created by the constructor; a caller can replace it through
        ''' ServerSetting, including with Nothing, after which Copy and Equals throw
        ''' NullReferenceException.
        ''' </summary>
        Private myServerSetting As CPrintEasyAuthServerSetting
        ''' <summary>
        ''' Edit state of this object, starting at NotRegistered; EditFlag is XmlIgnore'd, so after
        ''' XmlSerializer deserialization this holds the constructor's NotRegistered.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>
        ''' Settings for the second server, created by the constructor and deep-copied and compared
        ''' in the same way as the primary one.
        ''' </summary>
        Private myAlterNativeServerSetting As CPrintEasyAlternativeServerSetting

#End Region

#Region "プロパティ"
        '------------------------------------------------------
        ' 有効無効
        '------------------------------------------------------
        Public Property Enable() As String
                Get
                    ' Returns the raw text without normalizing it; IsEnable gives the Boolean
                    ' reading, in which only the exact text On means enabled.
                    Return myEnable
                End Get
                Set(ByVal Value As String)
                    myEnable = Value
                End Set
            End Property

        '------------------------------------------------------
        ' サーバ設定
        '------------------------------------------------------
        <XmlElement(ElementName := "ServerSetting")>
        Public Property ServerSetting() As CPrintEasyAuthServerSetting
                Get
                    Return myServerSetting
                End Get
                Set(ByVal Value As CPrintEasyAuthServerSetting)
                    ' Stores the given reference as is, so caller and this object share one
                    ' instance until Copy is used.
                    myServerSetting = Value
                End Set
            End Property

        '------------------------------------------------------
        ' サーバ設定
        '------------------------------------------------------
        Public Property AlternativeServerSetting() As CPrintEasyAlternativeServerSetting
            Get
                ' No XmlElement attribute here, so the serializer names the element after the
                ' property, AlternativeServerSetting.
                Return myAlterNativeServerSetting
            End Get
            Set(ByVal Value As CPrintEasyAlternativeServerSetting)
                myAlterNativeServerSetting = Value
            End Set
        End Property


#End Region

#Region "メソッド"

#Region "コンストラクタ"
        '------------------------------------------------------
        ' コンストラクタ
        '------------------------------------------------------
        Public Sub New()
                ' XmlSerializer calls this constructor before applying values from the document,
                ' so any element missing from the XML keeps these defaults: disabled, fresh server
                ' settings with their own defaults, and NotRegistered.
                myEnable = COMMON_OFF
                myServerSetting = New CPrintEasyAuthServerSetting()
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
                myAlterNativeServerSetting = New CPrintEasyAlternativeServerSetting()

            End Sub
#End Region

#Region "オブジェクト複製"
        '------------------------------------------------------
        ' オブジェクト複製
        '------------------------------------------------------
        Public Function Copy() As CPrintEasyAuthentication
            ' Builds a new object and fills it from this one; the constructor's freshly created
            ' server settings are replaced by deep copies, so changing the copy's nested settings
            ' never affects this instance. Both server settings here must be non-Nothing.
            Copy = New CPrintEasyAuthentication()
            With Copy
                .Enable = Me.Enable
                .ServerSetting = Me.ServerSetting.Copy()
                ' EditFlag is copied even though Equals ignores it, so the copy starts in the same
                ' edit state as the original.
                .EditFlag = Me.EditFlag
                .AlternativeServerSetting = Me.AlternativeServerSetting.Copy()

            End With
        End Function
#End Region

#Region "オブジェクト比較"
        '------------------------------------------------------
        ' オブジェクト比較
        '------------------------------------------------------
        Public Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean
            ' Checks Enable as exact, case-sensitive text, then each server setting through its
            ' own Equals, returning False at the first difference; EditFlag is not compared, so
            ' objects differing only in edit state are equal. This overload takes
            ' CPrintEasyAuthentication and does not override Object.Equals, so calls through an
            ' Object reference still compare references. objInfo and this object's Enable must be
            ' non-Nothing, or NullReferenceException is thrown.
            With objInfo
                If Not Me.Enable.Equals(
                    .Enable) Then
                    Return False
                End If

                ' Field-by-field comparison of the primary server, including its nested
                ' verification and login objects.
                If Not Me.ServerSetting.Equals(
                    .ServerSetting) Then
                    Return False
                End If

                ' The alternative server counts as fully as the primary: any field difference in
                ' it makes the whole comparison False.
                If Not Me.AlternativeServerSetting().Equals(
                    .AlternativeServerSetting) Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

#End Region

#Region "補助プロパティ"
        ' ====================================================
        ' 補助プロパティ
        ' ====================================================
        <XmlIgnore()>
                Public Property IsEnable() As Boolean
                Get
                    ' Normalizes in place: Nothing or empty becomes Off, so reading this property
                    ' has a side effect on the serialized Enable. Example: Enable is empty,
                    ' IsEnable returns False, and Enable now returns Off.
                    If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                        myEnable = COMMON_OFF
                    End If

                    ' Only the exact text On counts; on, ON or any other text gives False and is
                    ' left as it was.
                    If myEnable.Equals(COMMON_ON) Then
                        Return True
                    End If
                    Return False
                End Get
                Set(ByVal Value As Boolean)
                    ' Writing always stores one of the two canonical strings, replacing whatever
                    ' text was there.
                    If Value Then
                        myEnable = COMMON_ON
                    Else
                        myEnable = COMMON_OFF
                    End If
                End Set
            End Property

        ''' <summary>
        ''' XmlIgnore keeps edit state out of the XML; the value is in-memory bookkeeping read by
        ''' IsError and IsEdited and carried over by Copy.
        ''' </summary>
        <XmlIgnore()>
                Public Property EditFlag() As CEnumDefine.EEditFlag
                Get
                    Return myEditFlag
                End Get
                Set(ByVal Value As CEnumDefine.EEditFlag)
                    myEditFlag = Value
                End Set
            End Property


        ''' <summary>
        ''' True for the two error states, OnError and OnErrorDuplicate; every other flag value,
        ''' including the constructor's NotRegistered, gives False.
        ''' </summary>
        Public Function IsError() As Boolean
                Select Case (myEditFlag)
                    Case CEnumDefine.EEditFlag.OnError, _
                         CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return True
                    Case Else
                        Return False
                End Select
            End Function

        ''' <summary>
        ''' True only for Modified, so an object in an error state reports False here even while
        ''' IsError is True.
        ''' </summary>
        Public Function IsEdited() As Boolean
                Select Case (myEditFlag)
                    Case CEnumDefine.EEditFlag.Modified
                        Return True
                    Case Else
                        Return False
                End Select
            End Function
#End Region


    End Class

    ''' <summary>
    ''' Settings for one directory server. Every scalar is kept as a string so it round-trips
    ''' through XML as text; TimeOut and the port numbers are neither parsed nor range-checked here,
    ''' so a value such as abc is stored and compared like any other.
    ''' </summary>
    Public Class CPrintEasyAuthServerSetting

        ' serialize に付けられた名前と異なるメンバ名は serialize 対象外

#Region "const"

        ' 真偽値
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Recognized authentication method names; AuthenticationMethod does not check against
        ''' them, so any text is stored, and Equals compares it case-sensitively, making Simple and
        ''' simple different.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"


#End Region

#Region "メンバー"
        Private myTimeOut As String                             ' タイムアウト
        Private myServerAddress As String                       ' サーバーアドレス
        Private mySearchBase As String                          ' 検索の開始点
        Private mySearchAttribute As String                     ' 検索属性
        ''' <summary>
        ''' On/Off text for SSL; through IsSslOn it decides whether Equals compares SslPortNo.
        ''' </summary>
        Private mySslOn As String                               ' セキュリティ
        ''' <summary>
        ''' Nested certificate verification object; copied and compared through its own Copy and
        ''' Equals, so it must not be Nothing.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength ' サーバ証明書の検証レベル
        ''' <summary>
        ''' Port used when SSL is off; Equals always compares it, whatever SslOn says.
        ''' </summary>
        Private myPortNo As String                              ' ポート番号（SSL無効）
        ''' <summary>
        ''' Port used when SSL is on; Equals compares it only when SslOn reads as On.
        ''' </summary>
        Private mySslPortNo As String                           ' ポート番号（SSL有効）
        Private myAuthenticationMethod As String                ' 認証方式
        ''' <summary>
        ''' Nested login object owned by this setting; Copy and Equals go through CLdapUser's own
        ''' Copy and Equals, so it must not be Nothing.
        ''' </summary>
        Private myLdapUser As CLdapUser                         ' ログイン認証情報
        Private myReferral As String                            ' リファーラル
        Private mySynchronizedServer As String                  ' 機器情報同期 ログインサーバー

#End Region

#Region "プロパティ"

        '------------------------------------------------------
        ' タイムアウト
        '------------------------------------------------------
        Public Property [TimeOut]() As String
                Get
                    Return myTimeOut
                End Get
                Set(ByVal Value As String)
                    myTimeOut = Value
                End Set
            End Property

        '------------------------------------------------------
        ' サーバーアドレス
        '------------------------------------------------------
        Public Property [ServerAddress]() As String
                Get
                    Return myServerAddress
                End Get
                Set(ByVal Value As String)
                    myServerAddress = Value
                End Set
            End Property

        '------------------------------------------------------
        ' 検索の開始点
        '------------------------------------------------------
        Public Property [SearchBase]() As String
                Get
                    Return mySearchBase
                End Get
                Set(ByVal Value As String)
                    mySearchBase = Value
                End Set
            End Property

        '------------------------------------------------------
        ' 検索属性
        '------------------------------------------------------
        Public Property [SearchAttribute]() As String
                Get
                    Return mySearchAttribute
                End Get
                Set(ByVal Value As String)
                    mySearchAttribute = Value
                End Set
            End Property

        '------------------------------------------------------
        ' セキュリティ
        '------------------------------------------------------
                Public Property [SslOn]() As String
                    Get
                        Return mySslOn
                    End Get
                    Set(ByVal Value As String)
                        mySslOn = Value
                    End Set
                End Property


        '------------------------------------------------------
        ' サーバ証明書の検証レベル
        '------------------------------------------------------
        Public Property [VerificationStrength]() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property


        '------------------------------------------------------
        ' ポート番号（SSL無効）
        '------------------------------------------------------
        Public Property [PortNo]() As String
                Get
                    Return myPortNo
                End Get
                Set(ByVal Value As String)
                    myPortNo = Value
                End Set
            End Property

        '------------------------------------------------------
        ' ポート番号（SSL有効）
        '------------------------------------------------------
        Public Property [SslPortNo]() As String
                Get
                    Return mySslPortNo
                End Get
                Set(ByVal Value As String)
                    mySslPortNo = Value
                End Set
            End Property

        '------------------------------------------------------
        ' 認証方式
        '------------------------------------------------------
        Public Property [AuthenticationMethod]() As String
                Get
                    Return myAuthenticationMethod
                End Get
                Set(ByVal Value As String)
                    myAuthenticationMethod = Value
                End Set
            End Property

        '------------------------------------------------------
        ' ログイン認証情報
        '------------------------------------------------------
        Public Property LdapUser() As CLdapUser
                Get
                    Return myLdapUser
                End Get
                Set(ByVal Value As CLdapUser)
                    ' Stores the given instance without copying it; assigning Nothing makes Copy
                    ' and Equals throw.
                    myLdapUser = Value
                End Set
            End Property


        '------------------------------------------------------
        ' リファーラル
        '------------------------------------------------------
        Public Property [Referral]() As String
                Get
                    Return myReferral
                End Get
                Set(ByVal Value As String)
                    myReferral = Value
                End Set
            End Property

        '------------------------------------------------------
        ' 機器情報同期 ログインサーバー
        '------------------------------------------------------
        Public Property [SynchronizedServer]() As String
                Get
                    Return mySynchronizedServer
                End Get
                Set(ByVal Value As String)
                    mySynchronizedServer = Value
                End Set
            End Property
#End Region

#Region "メソッド"

#Region "コンストラクタ"
        '------------------------------------------------------
        ' コンストラクタ
        '------------------------------------------------------
        Public Sub New()
                myTimeOut = "60"
                myServerAddress = "0.0.0.0"
                mySearchBase = ""
                mySearchAttribute = "uid"
                mySslOn = COMMON_OFF
                myVerificationStrength = New CVerificationStrength()
                myPortNo = "389"
                mySslPortNo = "636"
                myAuthenticationMethod = AuthenticationMethod_Simple
                myLdapUser = New CLdapUser()
                myReferral = COMMON_ON
                mySynchronizedServer = "0"
            End Sub
#End Region

#Region "オブジェクト複製"
        '------------------------------------------------------
        ' オブジェクト複製
        '------------------------------------------------------
        Public Function Copy() As CPrintEasyAuthServerSetting
                ' Strings are assigned directly, which is enough because strings are immutable;
                ' VerificationStrength and LdapUser get their own Copy, so the copy shares no
                ' nested object with this one.
                Copy = New CPrintEasyAuthServerSetting()
                With Copy
                    .TimeOut = Me.TimeOut
                    .ServerAddress = Me.ServerAddress
                    .SearchBase = Me.SearchBase
                    .SearchAttribute = Me.SearchAttribute
                    .SslOn = Me.SslOn
                    ' Copy is called without parentheses here; VB still invokes the method and
                    ' assigns its result.
                    .VerificationStrength = Me.VerificationStrength.Copy
                    .PortNo = Me.PortNo
                    .SslPortNo = Me.SslPortNo
                    .AuthenticationMethod = Me.AuthenticationMethod
                    .Referral = Me.Referral
                    .LdapUser = Me.LdapUser.Copy()
                    .SynchronizedServer = Me.SynchronizedServer
                End With
            End Function
#End Region

#Region "オブジェクト比較"
        '------------------------------------------------------
        ' オブジェクト比較
        '------------------------------------------------------
        Public Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean
                ' Compares each field with case-sensitive String.Equals, returning False at the
                ' first mismatch. Every string field on this object must be non-Nothing, as must
                ' objInfo, or NullReferenceException is thrown.
                With objInfo
                    If Not Me.TimeOut.Equals(
                        .TimeOut) Then
                        Return False
                    End If

                    If Not Me.ServerAddress.Equals(
                        .ServerAddress) Then
                        Return False
                    End If

                    If Not Me.SearchBase.Equals(
                        .SearchBase) Then
                        Return False
                    End If

                    If Not Me.SearchAttribute.Equals(
                        .SearchAttribute) Then
                        Return False
                    End If

                    If Not Me.SslOn.Equals(
                        .SslOn) Then
                        Return False
                    End If

                    If Not Me.VerificationStrength.Equals(
                        .VerificationStrength) Then
                        Return False
                    End If

                    If Not Me.PortNo.Equals(
                        .PortNo) Then
                        Return False
                    End If

                    ' SslPortNo matters only when SSL is on: with both sides Off, ports 636 and
                    ' 6360 still compare equal. SslOn was already found equal above, so testing
                    ' only this side gives the same answer for both. Reading IsSslOn can rewrite
                    ' an empty SslOn to Off, so Equals can change this object's SslOn text.
                    If IsSslOn AndAlso Not Me.SslPortNo.Equals(
                        .SslPortNo) Then
                        Return False
                    End If

                    If Not Me.AuthenticationMethod.Equals(
                        .AuthenticationMethod) Then
                        Return False
                    End If

                    If Not Me.Referral.Equals(
                        .Referral) Then
                        Return False
                    End If

                    If Not Me.LdapUser.Equals(
                        .LdapUser) Then
                        Return False
                    End If

                    If Not Me.SynchronizedServer.Equals(
                        .SynchronizedServer) Then
                        Return False
                    End If

                End With

                Return True
            End Function
#End Region
#End Region

#Region "補助プロパティ"
        ' ====================================================
        ' 補助プロパティ
        ' ====================================================
        <XmlIgnore()>
                Public Property IsSslOn() As Boolean
                Get
                    ' Nothing or empty text is rewritten to Off in place, so reading this property
                    ' can change what SslOn returns and what gets serialized.
                    If mySslOn Is Nothing OrElse mySslOn.Length = 0 Then
                        mySslOn = COMMON_OFF
                    End If

                    ' Only the exact, case-sensitive text On means SSL is on; any other text reads
                    ' as off but is not rewritten.
                    If mySslOn.Equals(COMMON_ON) Then
                        Return True
                    End If
                    Return False
                End Get
                Set(ByVal Value As Boolean)
                    ' Writing always stores On or Off, replacing any nonstandard text.
                    If Value Then
                        mySslOn = COMMON_ON
                    Else
                        mySslOn = COMMON_OFF
                    End If
                End Set
            End Property

        <XmlIgnore()>
                Public Property IsReferral() As Boolean
                Get
                    ' Same in-place normalization as IsSslOn, so an empty Referral reads as off
                    ' even though the constructor's default is On.
                    If myReferral Is Nothing OrElse myReferral.Length = 0 Then
                        myReferral = COMMON_OFF
                    End If

                    If myReferral.Equals(COMMON_ON) Then
                        Return True
                    End If
                    Return False
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        myReferral = COMMON_ON
                    Else
                        myReferral = COMMON_OFF
                    End If
                End Set
            End Property

#End Region
    End Class

    ''' <summary>
    ''' Mirrors CPrintEasyAuthServerSetting field for field, default for default and method for
    ''' method, but as a separate class with no shared code: a change to the fields or defaults of
    ''' one leaves the other as it was. With no XmlType attribute, it serializes under its class
    ''' name.
    ''' </summary>
    Public Class CPrintEasyAuthAlternativeServerSetting

        ' serialize に付けられた名前と異なるメンバ名は serialize 対象外

#Region "const"

        ' 真偽値
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Same method names as the primary class, declared again here; AuthenticationMethod is not
        ''' checked against them.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

#End Region

#Region "メンバー"
        Private myTimeOut As String                             ' タイムアウト
        Private myServerAddress As String                       ' サーバーアドレス
        Private mySearchBase As String                          ' 検索の開始点
        Private mySearchAttribute As String                     ' 検索属性
        ''' <summary>
        ''' As in the primary class, SslOn decides through IsSslOn whether Equals compares
        ''' SslPortNo.
        ''' </summary>
        Private mySslOn As String                               ' セキュリティ
        Private myVerificationStrength As CVerificationStrength ' サーバ証明書の検証レベル
        Private myPortNo As String                              ' ポート番号（SSL無効）
        Private mySslPortNo As String                           ' ポート番号（SSL有効）
        Private myAuthenticationMethod As String                ' 認証方式
        Private myLdapUser As CLdapUser                         ' ログイン認証情報
        Private myReferral As String                            ' リファーラル
        Private mySynchronizedServer As String                  ' 機器情報同期 ログインサーバー

#End Region

#Region "プロパティ"

        '------------------------------------------------------
        ' タイムアウト
        '------------------------------------------------------
        Public Property [TimeOut]() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        '------------------------------------------------------
        ' サーバーアドレス
        '------------------------------------------------------
        Public Property [ServerAddress]() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        '------------------------------------------------------
        ' 検索の開始点
        '------------------------------------------------------
        Public Property [SearchBase]() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        '------------------------------------------------------
        ' 検索属性
        '------------------------------------------------------
        Public Property [SearchAttribute]() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        '------------------------------------------------------
        ' セキュリティ
        '------------------------------------------------------
        Public Property [SslOn]() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property

        '------------------------------------------------------
        ' サーバ証明書の検証レベル
        '------------------------------------------------------
        Public Property [VerificationStrength]() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        '------------------------------------------------------
        ' ポート番号（SSL無効）
        '------------------------------------------------------
        Public Property [PortNo]() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        '------------------------------------------------------
        ' ポート番号（SSL有効）
        '------------------------------------------------------
        Public Property [SslPortNo]() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        '------------------------------------------------------
        ' 認証方式
        '------------------------------------------------------
        Public Property [AuthenticationMethod]() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        '------------------------------------------------------
        ' ログイン認証情報
        '------------------------------------------------------
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property

        '------------------------------------------------------
        ' リファーラル
        '------------------------------------------------------
        Public Property [Referral]() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        '------------------------------------------------------
        ' 機器情報同期 ログインサーバー
        '------------------------------------------------------
        Public Property [SynchronizedServer]() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property
#End Region

#Region "メソッド"

#Region "コンストラクタ"
        '------------------------------------------------------
        ' コンストラクタ
        '------------------------------------------------------
        Public Sub New()
            myTimeOut = "60"
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchAttribute = "uid"
            mySslOn = COMMON_OFF
            myVerificationStrength = New CVerificationStrength()
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser()
            myReferral = COMMON_ON
            mySynchronizedServer = "0"
        End Sub
#End Region

#Region "オブジェクト複製"
        '------------------------------------------------------
        ' オブジェクト複製
        '------------------------------------------------------
        Public Function Copy() As CPrintEasyAuthAlternativeServerSetting
            ' Deep copy: strings are assigned directly, VerificationStrength and LdapUser are
            ' copied through their own Copy; both must be non-Nothing.
            Copy = New CPrintEasyAuthAlternativeServerSetting()
            With Copy
                .TimeOut = Me.TimeOut
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchAttribute = Me.SearchAttribute
                .SslOn = Me.SslOn
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                .SynchronizedServer = Me.SynchronizedServer
            End With
        End Function
#End Region

#Region "オブジェクト比較"
        '------------------------------------------------------
        ' オブジェクト比較
        '------------------------------------------------------
        Public Function Equals(ByVal objInfo As CPrintEasyAuthAlternativeServerSetting) As Boolean
            ' Case-sensitive, field-by-field comparison that stops at the first difference;
            ' objInfo and every string field on this object must be non-Nothing.
            With objInfo
                If Not Me.TimeOut.Equals(
                    .TimeOut) Then
                    Return False
                End If

                If Not Me.ServerAddress.Equals(
                    .ServerAddress) Then
                    Return False
                End If

                If Not Me.SearchBase.Equals(
                    .SearchBase) Then
                    Return False
                End If

                If Not Me.SearchAttribute.Equals(
                    .SearchAttribute) Then
                    Return False
                End If

                If Not Me.SslOn.Equals(
                    .SslOn) Then
                    Return False
                End If

                If Not Me.VerificationStrength.Equals(
                    .VerificationStrength) Then
                    Return False
                End If

                If Not Me.PortNo.Equals(
                    .PortNo) Then
                    Return False
                End If

                ' As in the primary class, SslPortNo is compared only when SSL is on, and reading
                ' IsSslOn may rewrite an empty SslOn to Off.
                If IsSslOn AndAlso Not Me.SslPortNo.Equals(
                    .SslPortNo) Then
                    Return False
                End If

                If Not Me.AuthenticationMethod.Equals(
                    .AuthenticationMethod) Then
                    Return False
                End If

                If Not Me.Referral.Equals(
                    .Referral) Then
                    Return False
                End If

                If Not Me.LdapUser.Equals(
                    .LdapUser) Then
                    Return False
                End If

                If Not Me.SynchronizedServer.Equals(
                    .SynchronizedServer) Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region
#End Region

#Region "補助プロパティ"
        ' ====================================================
        ' 補助プロパティ
        ' ====================================================
        <XmlIgnore()>
        Public Property IsSslOn() As Boolean
            Get
                ' String.IsNullOrEmpty makes the same test as the explicit Nothing-or-zero-length
                ' check in the primary class; the missing value is still written back as Off.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If

                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()>
        Public Property IsReferral() As Boolean
            Get
                ' Same normalization: an empty Referral becomes Off on read, although the
                ' constructor's default is On.
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If

                If myReferral.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

#End Region
    End Class

#End Region




End Namespace
