' Holds the settings for one directory server entry in a simple server group, and provides a typed
' list of such entries for XML serialization. Most values are kept as strings. The constructor
' fills in defaults and SetDefault restores them. Copy produces a deep duplicate. Equals compares
' field by field but ignores some differences that have no effect. A set of Boolean helpers reads
' the edit flag or turns the "On"/"Off" text into True or False. The list class copies and
' compares its entries one by one and reports whether any entry is in error or has been edited.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace UserAuth.Parameter
	''' <summary>
	''' ユーザ認証設定（サーバの設定情報）(簡単サーバグループ設定用）
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="SimpleServerGroupServerInfo")> _
    Public Class CSimpleServerGroupServerInfo
        '----- Public 定数 -----
        ''' <summary> ON </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary> OFF </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>（デバイス種別）その他</summary>
        Public Const ServerKind_Other As String = "Other"
        ''' <summary>（デバイス種別）WindowsServer</summary>
        Public Const ServerKind_WinServer As String = "WinServer"

        ''' <summary>（認証ユーザー項目）カードID</summary>
        Public Const GetUserName_CardId As String = "CardId"
        ''' <summary>（認証ユーザー項目）ユーザー名</summary>
        Public Const GetUserName_UserName As String = "UserName"

        ''' <summary>（認証方法）単純認証</summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>（認証方法）DigestMD5認証</summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        ''' <summary>（認証方法）Windows認証</summary>
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        ''' <summary>（認証方法）Windows（NTLMv1）認証</summary>
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        ''' <summary>（認証方法）Windows（NTLMv2）認証</summary>
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        ''' <summary>（検索範囲）ディレクトリツリー全体</summary>
        Public Const SearchRange_EntireTree As String = "EntireTree"
        ''' <summary>（検索範囲）1階層のみ</summary>
        Public Const SearchRange_OneHierarchy As String = "OneHierarchy"

        '----- Private 変数 -----
        ''' <summary> 識別変数 </summary>
        Private myIndex As String
        ''' <summary>  有効/無効フラグ（ONの場合、登録であることを表す）  </summary>
        Private myEntry As String
        ''' <summary>  タイムアウト </summary>
        Private myTimeOut As String
        ''' <summary>  デバイス種別 </summary>
        Private myServerKind As String
        ''' <summary>  サーバ（ホスト）アドレス </summary>
        Private myServerAddress As String
        ''' <summary>  検索開始地点（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Private mySearchBase As String
        ''' <summary>  検索範囲（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Private mySearchRange As String
        ''' <summary>  検索開始地点２（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Private mySearchBase2 As String
        ''' <summary>  検索範囲２（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Private mySearchRange2 As String
        ''' <summary>  検索開始地点３（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Private mySearchBase3 As String
        ''' <summary>  検索範囲３（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Private mySearchRange3 As String
        ''' <summary>  ユーザー検索属性（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Private mySearchAttribute As String
        ''' <summary>  認証ユーザー項目 </summary>
        Private myGetUserName As String
        ''' <summary>  表示ユーザー名（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効、認証ユーザー項目(GetUserName)が「UserName」の場合 </summary>
        Private myUserNameAttribute As String
        ''' <summary>  SSLを使用 </summary>
        Private mySslOn As String
        ''' <summary>  検証レベル（Verification server certificate） </summary>
        Private myVerificationStrength As AdminSetting.Network.Parameter.CVerificationStrength
        ''' <summary>  ポート番号（Port No） </summary>
        Private myPortNo As String
        ''' <summary>  SSLポート番号（Port No） </summary>
        Private mySslPortNo As String
        ''' <summary>  認証方法（アクセス認証に使用する方法） </summary>
        Private myAuthenticationMethod As String
        ''' <summary>  アクセス認証（認証方法(AuthenticationMethod)が「Simple」の場合） </summary>
        Private myLdapUser As Parameter.CLdapUser
        ''' <summary>  紹介  </summary>
        Private myReferral As String
        ''' <summary>  編集フラグ （サーバの編集状態を示すフラグ） </summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        '----- Public プロパティ -----
        ''' <summary>識別変数</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                ' Index is free text, but IsDefault only matches it when it parses as a number.
                ' The constructor sets it to "0", and SetDefault never changes it.
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary> 有効/無効フラグ（ONの場合、登録であることを表す）  </summary>
        Public Property Entry() As String
            Get
                ' Entry holds Boolean text ("True"/"False"), not the On/Off constants. IsEntryInfo
                ' parses it and Equals compares it without regard to case.
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary> タイムアウト </summary>
        Public Property TimeOut() As String
            Get
                ' The timeout is kept as text, with "60" set by the constructor and SetDefault.
                ' Nothing in this class checks that it is numeric.
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary> デバイス種別 </summary>
        Public Property ServerKind() As String
            Get
                ' Equals treats a difference here as no difference when both sides are null or
                ' empty.
                Return myServerKind
            End Get
            Set(ByVal Value As String)
                myServerKind = Value
            End Set
        End Property

        ''' <summary> サーバ（ホスト）アドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary> 検索開始地点（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Public Property SearchBase() As String
            Get
                ' After Equals has matched SearchBase, an empty base makes any difference in
                ' SearchRange irrelevant to the comparison. The same rule holds for the second and
                ' third base/range pairs.
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property

        ''' <summary> 検索範囲（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Public Property SearchRange() As String
            Get
                Return mySearchRange
            End Get
            Set(ByVal Value As String)
                mySearchRange = Value
            End Set
        End Property

        ''' <summary> 検索開始地点（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal Value As String)
                mySearchBase2 = Value
            End Set
        End Property

        ''' <summary> 検索範囲（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal Value As String)
                mySearchRange2 = Value
            End Set
        End Property


        ''' <summary> 検索開始地点（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal Value As String)
                mySearchBase3 = Value
            End Set
        End Property

        ''' <summary> 検索範囲（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効） </summary>
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal Value As String)
                mySearchRange3 = Value
            End Set
        End Property


        ''' <summary> ユーザー検索属性（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効）</summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property

        ''' <summary> 認証ユーザー項目 </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property GetUserName() As String
            Get
                ' This is marked XmlIgnore, so it is never written to XML. An instance built by
                ' deserialization keeps the constructor's CardId value, and only Copy and
                ' in-memory setters carry another value.
                Return myGetUserName
            End Get
            Set(ByVal Value As String)
                myGetUserName = Value
            End Set
        End Property

        ''' <summary> 表示ユーザー名（検索先サーバ(デバイス種別)「WindowsServer」の場合は無効、認証ユーザー項目(GetUserName)が「UserName」の場合 </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property UserNameAttribute() As String
            Get
                ' Like GetUserName, this is excluded from XML, so after deserialization it stays
                ' at the constructor's empty string.
                Return myUserNameAttribute
            End Get
            Set(ByVal Value As String)
                myUserNameAttribute = Value
            End Set
        End Property

        ''' <summary> SSLを使用 </summary>
        Public Property SslOn() As String
            Get
                ' SslOn is expected to be COMMON_ON or COMMON_OFF. IsSslOn compares it to "On"
                ' with case sensitivity, so "on" reads as False.
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                mySslOn = Value
            End Set
        End Property
        ''' <summary> 検証レベル（Verification server certificate） </summary>
        Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
            Get
                ' Copy and Equals call methods on this object without a null check, so it must not
                ' be set to Nothing.
                Return myVerificationStrength
            End Get
            Set(ByVal Value As AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary> SSLを使用しない場合、ポート番号 </summary>
            Public Property PortNo() As String
            Get
                ' PortNo is compared in Equals whatever the SSL state, while SslPortNo is compared
                ' only when SSL is on.
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property


        ''' <summary> SSLを使用する場合、SSLポート番号 </summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>  認証方法 </summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property

        ''' <summary> アクセス認証（認証方法がSimpleの場合） </summary>
        Public Property LdapUser() As CLdapUser
            Get
                ' Copy calls LdapUser.Copy and Equals calls LdapUser.Equals, so this must always
                ' refer to an instance.
                Return myLdapUser
            End Get
            Set(ByVal Value As CLdapUser)
                myLdapUser = Value
            End Set
        End Property

        ''' <summary> 紹介 </summary>
        Public Property Referral() As String
            Get
                Return myReferral
            End Get
            Set(ByVal Value As String)
                myReferral = Value
            End Set
        End Property

        ''' <summary> 編集フラグ （サーバの編集状態を示すフラグ） </summary>
            Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' EditFlag is not excluded from XML, unlike the Boolean helpers. IsEntry,
                ' IsEdited, IsError and IsDeleted all derive their results from it.
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        '----- コンストラクタ -----
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            '登録なし
            myIndex = "0"
            ' CStr(False) stores "False". This is the same text the IsEntryInfo setter writes, so
            ' CBool can read it back.
            myEntry = CStr(False)
            myTimeOut = "60"
            myServerKind = ServerKind_Other
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SearchRange_EntireTree
            mySearchBase2 = ""
            mySearchRange2 = SearchRange_EntireTree
            mySearchBase3 = ""
            mySearchRange3 = SearchRange_EntireTree
            mySearchAttribute = ""
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = ""
            mySslOn = COMMON_OFF
            ' The constructor creates the nested objects here so that Copy and Equals can call
            ' into them at once, with no null checks needed.
            myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New Parameter.CLdapUser
            myReferral = COMMON_OFF
            ' NotRegistered makes IsEntry, IsEdited, IsError and IsExist all return False for a
            ' freshly constructed entry.
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー生成データ</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSimpleServerGroupServerInfo
            ' The new instance first receives the constructor defaults, and each field is then
            ' overwritten from Me. The result is an independent duplicate.
            Dim objPassword As New CSimpleServerGroupServerInfo

            With objPassword
                .Index = Me.Index
                .Entry = Me.Entry
                .TimeOut = Me.TimeOut
                .ServerKind = Me.ServerKind
                .ServerAddress = Me.ServerAddress
                .SearchBase = Me.SearchBase
                .SearchRange = Me.SearchRange
                .SearchBase2 = Me.SearchBase2
                .SearchRange2 = Me.SearchRange2
                .SearchBase3 = Me.SearchBase3
                .SearchRange3 = Me.SearchRange3
                .SearchAttribute = Me.SearchAttribute

                .GetUserName = Me.GetUserName
                .UserNameAttribute = Me.UserNameAttribute
                .SslOn = Me.SslOn
                ' The nested settings objects are copied through their own Copy methods rather
                ' than assigned, so later edits to the copy do not reach this instance. Strings
                ' and the enum are assigned directly.
                .VerificationStrength = Me.VerificationStrength.Copy
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy
                .EditFlag = Me.EditFlag
            End With

            Return objPassword
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:同一データ/False以外:同一データでない</returns>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CSimpleServerGroupServerInfo) As Boolean
            ' No null check is made on objInfo or on this instance's string fields. A Nothing
            ' field on this side raises NullReferenceException when its Equals is called, so every
            ' string here must be set. The constructor guarantees this.
            With objInfo
                If Not Me.Index.Equals(.Index) = True Then Return False
                ' Entry is compared in upper case, so "True" and "TRUE" count as equal, while
                ' other fields are compared case-sensitively.
                If Not Me.Entry.ToUpper.Equals(.Entry.ToUpper) = True Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False

                ' A ServerKind mismatch is forgiven only when both values are null or empty. For
                ' example, "" on this side and Nothing on the other fails String.Equals, but both
                ' pass IsNullOrEmpty, so the comparison continues.
                If Not Me.ServerKind.Equals(.ServerKind) = True Then
                    If (String.IsNullOrEmpty(.ServerKind) = False) OrElse (String.IsNullOrEmpty(Me.ServerKind) = False) Then
                        Return False
                    End If
                End If

                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False

                ' The bases must match exactly first. After that, a range difference matters only
                ' when that shared base is non-empty. For example, a base of "" with EntireTree on
                ' one side and OneHierarchy on the other still counts as equal.
                If Not Me.SearchBase.Equals(.SearchBase) = True Then Return False
                If Not Me.SearchRange.Equals(.SearchRange) = True Then
                    If (String.IsNullOrEmpty(.SearchBase) = False) OrElse (String.IsNullOrEmpty(Me.SearchBase) = False) Then
                        Return False
                    End If
                End If

                ' This is the same base-then-range rule as above, applied to the second search
                ' pair.
                If Not Me.SearchBase2.Equals(.SearchBase2) = True Then Return False
                If Not Me.SearchRange2.Equals(.SearchRange2) = True Then
                    If (String.IsNullOrEmpty(.SearchBase2) = False) OrElse (String.IsNullOrEmpty(Me.SearchBase2) = False) Then
                        Return False
                    End If
                End If

                ' This is the same base-then-range rule again, applied to the third search pair.
                If Not Me.SearchBase3.Equals(.SearchBase3) = True Then Return False
                If Not Me.SearchRange3.Equals(.SearchRange3) = True Then
                    If (String.IsNullOrEmpty(.SearchBase3) = False) OrElse (String.IsNullOrEmpty(Me.SearchBase3) = False) Then
                        Return False
                    End If
                End If

                ' Unlike ServerKind, this and the following fields get no tolerance for a null or
                ' empty value. Any mismatch, including "" against Nothing, ends the comparison
                ' with False.
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then Return False
                If Not Me.GetUserName.Equals(.GetUserName) Then Return False
                If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then Return False
                If Not Me.SslOn.Equals(.SslOn) Then Return False
                ' This delegates to CVerificationStrength's own Equals, so what counts as equal
                ' here is decided by that class.
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Me.IsSslOn Then
                    If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                End If
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not Me.Referral.Equals(.Referral) Then Return False
                ' LdapUser is compared last, through its own Equals. Reaching the following Return
                ' means every checked field matched.
                If Not Me.LdapUser.Equals(.LdapUser) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' <para>設定されているか？</para>
        ''' <para>（登録フラグがTrueであればTrueを返す）</para>
        ''' </summary>
        ''' <returns>True:設定されている</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool accepts "True"/"False" text or a numeric string. Any other Entry value,
                ' such as "On", raises InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' This writes "True" or "False", so the Entry property and the Boolean view stay
                ' in the same format.
                myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' <para>設定されているか？</para>
        ''' <para>（編集フラグが対象であればTrueを返す）</para>
        ''' </summary>
        ''' <returns>True:設定されている</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as present. Any flag not listed here, such
            ' as OnError or OnErrorDuplicate, falls out of the Select, and the function returns
            ' the Boolean default of False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return (True)
                Case CEnumDefine.EEditFlag.Appended
                    Return (True)
                Case CEnumDefine.EEditFlag.Registered
                    Return (True)
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return (False)
                Case CEnumDefine.EEditFlag.Deleted
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' <para>更新されているか？</para>
        ''' <para>（編集フラグが対象であればTrueを返す）</para>
        ''' </summary>
        ''' <returns>True:更新されている</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited because the removal still has to be applied. Registered and
            ' NotRegistered do not count.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case CEnumDefine.EEditFlag.Appended
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' <para>エラー状態にあるか？</para>
        ''' <para>（編集フラグが対象であればTrueを返す）</para>
        ''' </summary>
        ''' <returns>True:エラー状態にある</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags return True. IsExist combines this with IsEntry.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError
                    Return (True)
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
        ''' <summary>
        ''' <para>削除されているか？</para>
        ''' <para>（編集フラグが対象であればTrueを返す）</para>
        ''' </summary>
        ''' <returns>True:削除されている</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Deleted is the only flag that returns True. The same flag makes IsEntry return False
            ' but IsEdited return True.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function
        ''' <summary>
        ''' <para>存在しているか？</para>
        ''' <para>（存在しているかしていないか）</para>
        ''' </summary>
        ''' <returns>True:存在している</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. An entry exists when it is registered, modified, appended,
            ' or in either error state. A Deleted entry therefore does not exist.
            Return Me.IsEntry() Or Me.IsError
        End Function
        ''' <summary>
        ''' Default状態にあるか？
        ''' </summary>
        ''' <param name="strDefaultNo">Default状態を意味する数値</param>
        ''' <returns>True:Default状態にある/False:Default状態ではない</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must pass IsNumeric before conversion. A non-numeric Index or argument
            ' returns False instead of throwing.
            If Not IsNumeric(myIndex) = True Then Return False
            If Not IsNumeric(strDefaultNo) = True Then Return False
            ' The comparison is done as integers, so "01" and "1" match. A numeric string outside
            ' the Integer range, such as "9999999999", makes CInt throw OverflowException.
            If CInt(myIndex) = CInt(strDefaultNo) Then Return True
            Return False
        End Function
        ''' <summary> SSLを使用する かどうか /True:SSLを使用する/False:SSLを使用しない </summary>
        ''' <returns>sslOn</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsSslOn() As Boolean
            Get
                ' This getter has a side effect: an empty or Nothing SslOn is stored back as
                ' "Off", so later reads of SslOn return "Off".
                If String.IsNullOrEmpty(mySslOn) = True Then
                    mySslOn = COMMON_OFF
                End If
                If Me.mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only the On/Off constants, which keeps SslOn in the form the
                ' getter and Equals expect.
                If Value Then
                    Me.mySslOn = COMMON_ON
                Else
                    Me.mySslOn = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' <para>紹介する かどうか</para>
        ''' </summary>
        ''' <returns>True:紹介する</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' Like IsSslOn, reading this replaces an empty Referral with "Off" before the
                ' case-sensitive comparison with "On".
                If String.IsNullOrEmpty(myReferral) = True Then
                    myReferral = COMMON_OFF
                End If
                If Me.myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myReferral = COMMON_ON
                Else
                    Me.myReferral = COMMON_OFF
                End If
            End Set
        End Property

        '----- Publicメソッド -----
        ''' <summary>
        ''' サーバ情報の初期設定を行う
        ''' </summary>
        ''' <remarks>設定後に内容を変更している場合、この処理で元に戻ります</remarks>
        Public Sub SetDefault()
            '登録なし
            myEntry = CStr(False)
            ' These are the same values the constructor sets, except that Index and EditFlag are
            ' left as they were. A reset entry keeps its slot number and its edit state.
            myTimeOut = "60"
            myServerKind = ServerKind_Other
            myServerAddress = "0.0.0.0"
            mySearchBase = ""
            mySearchRange = SearchRange_EntireTree
            mySearchBase2 = ""
            mySearchRange2 = SearchRange_EntireTree
            mySearchBase3 = ""
            mySearchRange3 = SearchRange_EntireTree
            mySearchAttribute = ""
            myGetUserName = GetUserName_CardId
            myUserNameAttribute = ""
            mySslOn = COMMON_OFF
            ' Fresh nested instances replace the old ones rather than resetting them in place. Any
            ' other reference to the previous objects keeps their old values.
            myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New Parameter.CLdapUser
            myReferral = COMMON_OFF
        End Sub
    End Class

    ''' <summary>
    ''' LDAPサーバ情報のリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="SimpleServerGroupServerInfoList")> _
    Public Class CSimpleServerGroupServerInfoList : Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The list relies entirely on CollectionBase storage. The typed members below cast or
            ' pass through to MyBase.List.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>格納する値</value>
        ''' <returns>取得する値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSimpleServerGroupServerInfo
            Get
                ' The element is cast back from Object. An index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException from the underlying list.
                Return CType(MyBase.List(index), CSimpleServerGroupServerInfo)
            End Get
            Set(ByVal Value As CSimpleServerGroupServerInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSimpleServerGroupServerInfo) As Integer
            ' This returns the position at which the element was added, which is the previous
            ' Count.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value">検索対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSimpleServerGroupServerInfo) As Integer
            ' The underlying list matches with Object.Equals(Object), which the Shadows Equals of
            ' the element class does not override. IndexOf, Remove and Contains therefore match
            ' only the same instance, not an equal copy.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">挿入対象</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSimpleServerGroupServerInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value">削除対象</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSimpleServerGroupServerInfo)
            ' This removes the first element that is the same instance. If no element matches, the
            ' list is left unchanged.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value">対象</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSimpleServerGroupServerInfo) As Boolean
            ' An entry built with identical settings is not found here unless it is the very
            ' object that was added.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピー生成物</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSimpleServerGroupServerInfoList
            ' Each element is duplicated through its own Copy, so the new list shares no entries
            ' or nested settings with this one. A Nothing element would make the loop throw.
            Dim copiedObj As CSimpleServerGroupServerInfoList = New CSimpleServerGroupServerInfoList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                copiedObj.Add(Me.Item(i).Copy)
            Next

            Return copiedObj
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:同一データ/False以外:同一データでない</returns>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CSimpleServerGroupServerInfoList) As Boolean
            Dim i As Integer

            ' A Nothing argument returns False, and lists of different length are unequal before
            ' any element is compared.
            If (objInfo Is Nothing) Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For i = 0 To Me.Count - 1
                ' The comparison is by position, so the same entries in a different order make the
                ' lists unequal. The argument's element is the receiver of Equals, so its string
                ' fields are the ones that must be non-null.
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' <para>エラー状態にあるか？</para>
        ''' <para>（一つでも、エラー状態である要素があればTrueを返す）</para>
        ''' </summary>
        ''' <returns>True:エラー状態にある</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer

            ' This stops at the first element in error. An empty list returns False.
            For i = 0 To Me.Count - 1
                If Me.Item(i).IsError = True Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' <para>更新されているか？</para>
        ''' <para>（一つでも、更新されている要素があればTrueを返す）</para>
        ''' </summary>
        ''' <returns>True:更新されている</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer

            ' This returns True as soon as any element is modified, appended or deleted. An empty
            ' list returns False.
            For i = 0 To Me.Count - 1
                If Me.Item(i).IsEdited = True Then Return True
            Next

            Return False
        End Function
    End Class
End Namespace
