' Describes one server entry of a simple server group as XML-serializable settings, and defines a
' list type that holds such entries. The settings cover address, timeout, up to three search base
' and range pairs, SSL, ports, authentication method, a CLdapUser and an edit-state flag. Most
' settings are strings, and the XmlIgnore Boolean views IsEntryInfo, IsSslOn and IsReferral
' translate between Boolean values and the stored "True"/"False" or "On"/"Off" text. The
' constructor and SetDefault fill the same defaults, but SetDefault leaves Index and EditFlag
' alone. Copy carries EditFlag over, while Equals ignores it and tolerates some differences in
' ServerKind, empty-base search ranges and the SSL port. The list's Copy, Equals, IsError and
' IsEdited walk the entries in order and call each entry's method of the same name.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' 簡易サーバーグループのサーバー情報
    ''' </summary>
    <XmlType(TypeName:="SimpleServerGroupServerInfo")> _
    Public Class CSimpleServerGroupServerInfo

#Region "Field"
        Private myIndex As String
        Private myEntry As String
        Private myTimeOut As String
        Private myServerKind As String
        Private myServerAddress As String
        Private mySearchBase As String
        Private mySearchRange As String
        Private mySearchBase2 As String
        Private mySearchRange2 As String
        Private mySearchBase3 As String
        Private mySearchRange3 As String
        Private mySearchAttribute As String
        Private myGetUserName As String
        Private myUserNameAttribute As String
        Private mySslOn As String
        ''' <summary>
        ''' The constructor and SetDefault create a fresh instance here, and Copy takes this
        ''' object's Copy instead of assigning it.
        ''' </summary>
        Private myVerificationStrength As AdminSetting.Network.Parameter.CVerificationStrength
        Private myPortNo As String
        Private mySslPortNo As String
        Private myAuthenticationMethod As String
        Private myLdapUser As CLdapUser
        Private myReferral As String
        ''' <summary>
        ''' This edit state drives IsEntry, IsEdited, IsError, IsDeleted and IsExist. Copy carries
        ''' it over, but SetDefault and Equals leave it out.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag
#End Region

#Region "Declare constants"
        ''' <summary>設定用のBoolean定数:On</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>設定用のBoolean定数:Off</summary>
        Public Const COMMON_OFF As String = "Off"

        'Server種類定数
        ''' <summary>サーバ:その他</summary>
        Public Const ServerKind_Other As String = "Other"
        ''' <summary>サーバ:Windows</summary>
        Public Const ServerKind_WinServer As String = "WinServer"

        'ユーザ情報取得定数：項目
        ''' <summary>カードID</summary>
        Public Const GetUserName_CardId As String = "CardId"
        ''' <summary>ユーザ名</summary>
        Public Const GetUserName_UserName As String = "UserName"

        '認証方法：項目
        ''' <summary>認証方法:Simple</summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        ''' <summary>認証方法:DigestMd5</summary>
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        ''' <summary>認証方法:GssSpnego</summary>
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        ''' <summary>認証方法:Ntlmv1</summary>
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        ''' <summary>認証方法:Ntlmv2</summary>
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        'ユーザ検索条件：項目
        ''' <summary>サブスレッド検索を含む</summary>
        Public Const SearchRange_EntireTree As String = "EntireTree"
        ''' <summary>即下層のフォルダーのみ検索</summary>
        Public Const SearchRange_OneHierarchy As String = "OneHierarchy"
#End Region


#Region "パラメータ定義"
        ''' <summary>Index</summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property
        ''' <summary>サーバーフラグ</summary>
        Public Property Entry() As String
            Get
                ' Entry holds the text form of a Boolean, "False" by default. IsEntryInfo reads
                ' and writes this same field.
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property
        ''' <summary>タイムアウト時間</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>サーバーの種類</summary>
        Public Property ServerKind() As String
            Get
                Return myServerKind
            End Get
            Set(ByVal value As String)
                myServerKind = value
            End Set
        End Property
        ''' <summary>サーバーアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property
        ''' <summary>ユーザ検索開始ノード1</summary>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property
        ''' <summary>ユーザ検索対象1</summary>
        Public Property SearchRange() As String
            Get
                ' SearchRange is expected to hold SearchRange_EntireTree or
                ' SearchRange_OneHierarchy, and Equals only weighs it when SearchBase is
                ' non-empty.
                Return mySearchRange
            End Get
            Set(ByVal value As String)
                mySearchRange = value
            End Set
        End Property
        ''' <summary>ユーザ検索開始ノード2</summary>
        Public Property SearchBase2() As String
            Get
                Return mySearchBase2
            End Get
            Set(ByVal value As String)
                mySearchBase2 = value
            End Set
        End Property
        ''' <summary>ユーザ検索対象2</summary>
        Public Property SearchRange2() As String
            Get
                Return mySearchRange2
            End Get
            Set(ByVal value As String)
                mySearchRange2 = value
            End Set
        End Property
        ''' <summary>ユーザ検索開始ノード3</summary>
        Public Property SearchBase3() As String
            Get
                Return mySearchBase3
            End Get
            Set(ByVal value As String)
                mySearchBase3 = value
            End Set
        End Property
        ''' <summary>ユーザ検索対象3</summary>
        Public Property SearchRange3() As String
            Get
                Return mySearchRange3
            End Get
            Set(ByVal value As String)
                mySearchRange3 = value
            End Set
        End Property
        ''' <summary>ユーザ検索用属性</summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property
        ''' <summary>ユーザ情報取得</summary>
        Public Property GetUserName() As String
            Get
                Return myGetUserName
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property
        ''' <summary>ユーザ名属性</summary>
        Public Property UserNameAttribute() As String
            Get
                Return myUserNameAttribute
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property
        ''' <summary>SSL使用</summary>
        Public Property SslOn() As String
            Get
                ' This is the raw serialized text. IsSslOn reads only the exact COMMON_ON as True.
                Return mySslOn
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property
        ''' <summary>証明書検証方法</summary>
        Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>ポートNo.</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property
        ''' <summary>SSLポートNo.</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property
        ''' <summary>認証方法</summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property
        ''' <summary>匿名アクセス</summary>
        Public Property LdapUser() As CLdapUser
            Get
                Return myLdapUser
            End Get
            Set(ByVal value As CLdapUser)
                myLdapUser = value
            End Set
        End Property
        ''' <summary>リファーラル</summary>
        Public Property Referral() As String
            Get
                ' This is the raw serialized text. IsReferral reads only the exact COMMON_ON as
                ' True.
                Return myReferral
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property
        ''' <summary>編集情報</summary>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            ' Index "0" and EditFlag NotRegistered mark a fresh, unregistered entry. Every string
            ' gets a non-Nothing value, which Equals relies on because it calls Equals on this
            ' instance's strings.
            myIndex = "0"
            myEntry = "False"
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
            ' The sub-objects are created here so that Copy and Equals can call into them without
            ' a Nothing check.
            myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_OFF
            myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub
#End Region

#Region "公開メソッド"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>クローンオブジェクト</returns>
        Public Function Copy() As CSimpleServerGroupServerInfo
            ' Strings are immutable and are assigned directly. VerificationStrength and LdapUser
            ' go through their own Copy methods instead of being assigned.
            Dim tmpObj As New CSimpleServerGroupServerInfo

            With tmpObj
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
                .VerificationStrength = Me.VerificationStrength.Copy()
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .AuthenticationMethod = Me.AuthenticationMethod
                .Referral = Me.Referral
                .LdapUser = Me.LdapUser.Copy()
                ' EditFlag is copied even though Equals ignores it, so a clone keeps the
                ' original's edit state.
                .EditFlag = Me.EditFlag
            End With

            Return tmpObj
        End Function

        ''' <summary>
        ''' オブジェクト比較
        ''' </summary>
        ''' <param name="objInfo">判定するオブジェクト</param>
        ''' <returns>True = 同じ/False = 異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CSimpleServerGroupServerInfo) As Boolean

            'パラメータ判定
            With objInfo
                ' objInfo and this instance's compared strings must not be Nothing, because each
                ' check calls Equals on them. The checks stop at the first difference.
                If Me.Index.Equals(.Index) = False Then Return False
                ' Entry is matched case-insensitively, so "False" and "FALSE" agree.
                If Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                ' A ServerKind mismatch counts only when at least one side is non-empty. For
                ' example, "" against Nothing is treated as equal.
                If Me.ServerKind.Equals(.ServerKind) = False Then
                    If String.IsNullOrEmpty(.ServerKind) = False OrElse _
                        String.IsNullOrEmpty(Me.ServerKind) = False Then
                        Return False
                    End If
                End If
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.SearchBase.Equals(.SearchBase) = False Then Return False
                ' SearchBase already matched, so this only asks whether the shared base is empty.
                ' With both bases "", EntireTree against OneHierarchy still counts as equal. With
                ' both bases "Base1", the same pair makes the entries differ.
                If Me.SearchRange.Equals(.SearchRange) = False Then
                    If String.IsNullOrEmpty(.SearchBase) = False OrElse _
                        String.IsNullOrEmpty(Me.SearchBase) = False Then
                        Return False
                    End If
                End If
                If Me.SearchBase2.Equals(.SearchBase2) = False Then Return False
                ' The second pair follows the same rule: SearchRange2 matters only when
                ' SearchBase2 is non-empty.
                If Me.SearchRange2.Equals(.SearchRange2) = False Then
                    If String.IsNullOrEmpty(.SearchBase2) = False OrElse _
                        String.IsNullOrEmpty(Me.SearchBase2) = False Then
                        Return False
                    End If
                End If
                If Me.SearchBase3.Equals(.SearchBase3) = False Then Return False
                ' The third pair follows the same rule: SearchRange3 matters only when SearchBase3
                ' is non-empty.
                If Me.SearchRange3.Equals(.SearchRange3) = False Then
                    If String.IsNullOrEmpty(.SearchBase3) = False OrElse _
                        String.IsNullOrEmpty(Me.SearchBase3) = False Then
                        Return False
                    End If
                End If
                If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
                If Me.GetUserName.Equals(.GetUserName) = False Then Return False
                If Me.UserNameAttribute.Equals(.UserNameAttribute) = False Then Return False
                If Me.SslOn.Equals(.SslOn) = False Then Return False
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                ' SslOn already matched, so both sides share the same SSL state. SslPortNo is
                ' compared only when SSL is On, so with SslOn "Off" the ports "636" and "1636"
                ' still compare equal. Reading IsSslOn here also rewrites an empty SslOn on this
                ' instance to COMMON_OFF.
                If Me.IsSslOn = True Then
                    If Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
                End If
                If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
                If Me.Referral.Equals(.Referral) = False Then Return False
                If Me.LdapUser.Equals(.LdapUser) = False Then Return False
                'EditFlagは判定しない
            End With

            Return True
        End Function


#Region "Property"
        ''' <summary>サーバーフラグ</summary>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", the same text form as the default
                ' "False".
                Me.myEntry = CStr(value)
            End Set
            Get
                ' CBool parses the stored text back, so Entry must hold text that converts to a
                ' Boolean. Because this property is XmlIgnore, Entry is the only serialized form.
                Return CBool(Me.myEntry)
            End Get
        End Property

        ''' <summary>
        ''' Userが存在するかを返す
        ''' </summary>
        ''' <returns>True = User存在する/False = User存在しない</returns>
        ''' <remarks>EditFlagがModified、Appended、Registered時True</remarks>
        Public Function IsEntry() As Boolean
            ' Deleted, NotRegistered and the error states give False. An entry marked for deletion
            ' therefore counts as edited in IsEdited but no longer counts as an entry here.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified _
                    , Device.Common.CEnumDefine.EEditFlag.Appended _
                    , Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定に変更があるかを返す
        ''' </summary>
        ''' <returns>True = 変更あり/False = 変更なし</returns>
        ''' <remarks>EditFlagがModified、Appended、Deleted時True</remarks>
        Public Function IsEdited() As Boolean
            ' Registered and NotRegistered give False. Compare IsEntry, which counts Registered
            ' but not Deleted.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified _
                    , Device.Common.CEnumDefine.EEditFlag.Appended _
                    , Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラー項目があるかを返す
        ''' </summary>
        ''' <returns>True = エラーあり/False = エラーなし</returns>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError _
                    , Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 登録済項目が削除対象かを返す
        ''' </summary>
        ''' <returns>True = 削除対象/False = 削除対象外</returns>
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 項目が存在するか返す
        ''' </summary>
        ''' <returns>True = 存在する/False = 存在しない</returns>
        Public Function IsExist() As Boolean
            ' This is True for any state accepted by IsEntry or IsError. An OnError entry still
            ' exists, while Deleted and NotRegistered entries do not.
            Return Me.IsEntry = True Or IsError() = True
        End Function

        ''' <summary>
        ''' Index番号が既定値かを返す
        ''' </summary>
        ''' <param name="strDefaultNo">既定番号(既定値)</param>
        ''' <returns>True = 既定値/False = 既定値外</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must be numeric text and are compared as integers. So "01" matches "1",
            ' while a non-numeric Index such as "A" gives False.
            If IsNumeric(myIndex) = False Then Return False
            If IsNumeric(strDefaultNo) = False Then Return False
            If CInt(myIndex) = CInt(strDefaultNo) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' SSL 使用を返す
        ''' </summary>
        ''' <returns>true = 使用/false = 未使用</returns>
        ''' <value>使用 = COMMON_ON/未使用 = COMMON_OFF</value>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' The getter normalizes a Nothing or empty SslOn to COMMON_OFF as a side effect,
                ' so reading it can change the serialized text. Only the exact "On" reads as True,
                ' and "on" reads as False.
                If String.IsNullOrEmpty(mySslOn) = True Then
                    mySslOn = COMMON_OFF
                End If
                If mySslOn.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two canonical constants.
                If value = True Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' リファーラルを返す
        ''' </summary>
        ''' <returns>true = On/false = Off</returns>
        ''' <value>On = COMMON_ON/Off = COMMON_OFF</value>
        <XmlIgnore()> _
        Public Property IsReferral() As Boolean
            Get
                ' The normalization matches IsSslOn: an empty Referral becomes COMMON_OFF when
                ' read, and the match is case-sensitive.
                If String.IsNullOrEmpty(myReferral) = True Then
                    myReferral = COMMON_OFF
                End If
                If myReferral.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 既定値設定
        ''' </summary>
        Public Sub SetDefault()
            ' This restores the constructor's defaults except Index and EditFlag, so the entry's
            ' Index and edit state survive the reset.
            myEntry = "False"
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
            ' Fresh sub-objects replace the old ones rather than resetting them in place, so any
            ' outside reference to the previous objects keeps its old values.
            myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_OFF
        End Sub
#End Region
#End Region

    End Class

    ''' <summary>
    ''' List（コレクション）＿メンバ定義
    ''' </summary>
    <XmlType(TypeName:="SimpleServerGroupServerInfoList")> _
    Public Class CSimpleServerGroupServerInfoList
        Inherits System.Collections.CollectionBase

        '/**************************************************************/
        ' 機能      : List（コレクション）＿メソッドの定義
        ' 機能説明  : 
        '  List（コレクション）＿メンバの一覧
        '/**************************************************************/
#Region "List（コレクション）＿メソッドの定義"

        Default Public Property Item(ByVal index As Integer) _
                            As CSimpleServerGroupServerInfo
            Get
                ' Entries are stored untyped in CollectionBase's inner list and cast back on read.
                ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException.
                Return CType(List(index), CSimpleServerGroupServerInfo)
            End Get
            Set(ByVal value As CSimpleServerGroupServerInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CSimpleServerGroupServerInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CSimpleServerGroupServerInfo) As Integer
            ' IndexOf, Remove and Contains match by reference, because the entry's Equals is an
            ' Overloads and does not override Object.Equals. A copy with identical settings is
            ' therefore not found.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, _
                          ByVal value As CSimpleServerGroupServerInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSimpleServerGroupServerInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSimpleServerGroupServerInfo) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' Copy　
        ''' </summary>
        Public Function Copy() As CSimpleServerGroupServerInfoList
            ' Each entry is cloned through its own Copy, in the same order and with its EditFlag,
            ' so the new list holds none of this list's entry objects.
            Dim posList As New CSimpleServerGroupServerInfoList

            Dim index As Integer
            For index = 0 To Me.Count - 1
                posList.Add(Me.Item(index).Copy)
            Next
            Return posList
        End Function
        ''' <summary>
        ''' オブジェクト比較
        ''' </summary>
        ''' <param name="objInfo">判定するオブジェクト</param>
        ''' <returns>True = 同じ/False = 異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CSimpleServerGroupServerInfoList) As Boolean
            Dim index As Integer

            ' Order matters, so the same entries in a different order make the lists unequal.
            ' Entry comparison ignores EditFlag, so lists that differ only in edit state are
            ' equal. Two empty lists are equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For index = 0 To Me.Count - 1
                If objInfo(index).Equals(Me.Item(index)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' エラーがあるか返す
        ''' </summary>
        ''' <returns>True = エラーあり/False = エラーなし</returns>
        Public Function IsError() As Boolean
            ' The loop stops at the first entry in an error state. An empty list gives False.
            Dim index As Integer
            For index = 0 To Me.Count - 1
                If Me.Item(index).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集フラグを持つ設定があるかを返す
        ''' </summary>
        ''' <returns>True = 編集あり/False = 編集なし</returns>
        Public Function IsEdited() As Boolean
            ' The loop stops at the first edited entry, whether Modified, Appended or Deleted. An
            ' empty list gives False.
            Dim index As Integer
            For index = 0 To Me.Count - 1
                If Me.Item(index).IsEdited Then Return True
            Next
            Return False
        End Function

#End Region

    End Class
End Namespace
