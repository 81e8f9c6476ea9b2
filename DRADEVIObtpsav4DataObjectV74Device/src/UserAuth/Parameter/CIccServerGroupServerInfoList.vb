' Describes one server entry of a server group, plus a typed list of such entries. An entry holds
' an address, up to three search bases with their ranges, user-name settings, SSL and ports,
' authentication method, bind user and referral, most of them as strings. Each entry carries an
' EditFlag, which the Is... methods turn into answers such as whether the entry is present, edited
' or in error. The list answers IsError and IsEdited by asking each entry in turn. Copy on the
' entry and on the list produces separate snapshots, and Equals compares two of them with rules
' that skip some fields depending on others.
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Entries are serialized under the XML type name IccServerGroupServerInfo. The properties
    ''' marked XmlIgnore are Boolean views over string fields, so only the string form goes into the
    ''' XML.
    ''' </summary>
    <XmlType(TypeName:="IccServerGroupServerInfo")> _
    Public Class CIccServerGroupServerInfo

#Region "定数定義"
        'Server kind
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' On and Off are the stored values of SslOn and Referral. IsSslOn and IsReferral match On
        ''' exactly, case included.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        'ServerKind
        Public Const ServerKind_Other As String = "Other"
        ''' <summary>
        ''' Other is the ServerKind that the constructor and SetDefault assign.
        ''' </summary>
        Public Const ServerKind_WinServer As String = "WinServer"

        'GetUserName
        Public Const GetUserName_CardId As String = "CardId"
        Public Const GetUserName_UserName As String = "UserName"

        'AuthenticationMethod
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
        Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
        Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
        Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"

        'SearchRange
        Public Const SearchRange_EntireTree As String = "EntireTree"
        ''' <summary>
        ''' SearchRange, SearchRange2 and SearchRange3 all start at EntireTree. Equals ignores a
        ''' difference in a range whenever its matching search base is empty.
        ''' </summary>
        Public Const SearchRange_OneHierarchy As String = "OneHierarchy"
#End Region 'End 定数定義

#Region " プロパティ "
        ''' <summary>
        ''' Connection line number(server group no.:1-10)
        ''' </summary>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(value As String)
                myIndex = value
            End Set
        End Property ' IA
        ''' <summary>
        ''' Index is kept as text. IsDefault is the only member here that reads it as a number, and
        ''' SetDefault leaves it unchanged.
        ''' </summary>
        Private myIndex As String 'Index (番号)

        ''' <summary>
        ''' SERVER GROUP SERVER NO.
        ''' </summary>
        Public Property Entry() As String
            Get
                Return (myEntry)
            End Get
            Set(value As String)
                myEntry = value
            End Set
        End Property ' ENTRY
        ''' <summary>
        ''' Entry holds Boolean text and starts as False. IsEntryInfo converts between this text and
        ''' a Boolean.
        ''' </summary>
        Private myEntry As String 'エントリー

        ''' <summary>
        ''' Time Out (Seconds)
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return (myTimeOut)
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property ' TimeOut
        Private myTimeOut As String

        ''' <summary>
        ''' Server kind
        ''' </summary>
        Public Property ServerKind() As String
            Get
                Return (myServerKind)
            End Get
            Set(ByVal value As String)
                myServerKind = value
            End Set
        End Property ' ServerKind
        Private myServerKind As String

        ''' <summary>
        ''' Server Address (IP Address or Hostname)
        ''' </summary>
        Public Property ServerAddress() As String
            Get
                Return (myServerAddress)
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property ' ServerAddress
        Private myServerAddress As String

        ''' <summary>
        ''' Search Base
        ''' </summary>
        Public Property SearchBase() As String
            Get
                Return (mySearchBase)
            End Get
            Set(ByVal value As String)
                mySearchBase = value
            End Set
        End Property ' SearchBase
        Private mySearchBase As String

        ''' <summary>
        ''' Search Range
        ''' </summary>
        Public Property SearchRange() As String
            Get
                Return (mySearchRange)
            End Get
            Set(ByVal value As String)
                mySearchRange = value
            End Set
        End Property ' SearchRange
        Private mySearchRange As String 'On:EntireTree Off:OneHierarchy

        ''' <summary>
        ''' Search Base 2
        ''' </summary>
        Public Property SearchBase2() As String
            Get
                Return (mySearchBase2)
            End Get
            Set(ByVal value As String)
                mySearchBase2 = value
            End Set
        End Property ' SearchBase2
        Private mySearchBase2 As String

        ''' <summary>
        ''' Search Range 2
        ''' </summary>
        Public Property SearchRange2() As String
            Get
                Return (mySearchRange2)
            End Get
            Set(ByVal value As String)
                mySearchRange2 = value
            End Set
        End Property ' SearchRange2
        Private mySearchRange2 As String 'On:EntireTree Off:OneHierarchy

        ''' <summary>
        ''' Search Base 3
        ''' </summary>
        Public Property SearchBase3() As String
            Get
                Return (mySearchBase3)
            End Get
            Set(value As String)
                mySearchBase3 = value
            End Set
        End Property ' SearchBase3
        Private mySearchBase3 As String

        ''' <summary>
        ''' Search Range 3
        ''' </summary>
        Public Property SearchRange3() As String
            Get
                Return (mySearchRange3)
            End Get
            Set(value As String)
                mySearchRange3 = value
            End Set
        End Property ' SearchRange3
        Private mySearchRange3 As String 'On:EntireTree Off:OneHierarchy

        ''' <summary>
        ''' Search Attribute
        ''' </summary>
        Public Property SearchAttribute() As String
            Get
                Return (mySearchAttribute)
            End Get
            Set(ByVal value As String)
                mySearchAttribute = value
            End Set
        End Property ' SearchAttribute
        Private mySearchAttribute As String

        ''' <summary>
        ''' Get User Name
        ''' </summary>
        Public Property GetUserName() As String
            Get
                Return (myGetUserName)
            End Get
            Set(ByVal value As String)
                myGetUserName = value
            End Set
        End Property ' GetUserName
        Private myGetUserName As String

        ''' <summary>
        ''' User Name Attribute
        ''' </summary>
        Public Property UserNameAttribute() As String
            Get
                Return (myUserNameAttribute)
            End Get
            Set(ByVal value As String)
                myUserNameAttribute = value
            End Set
        End Property ' UserNameAttribute
        Private myUserNameAttribute As String

        ''' <summary>
        ''' SslOn
        ''' </summary>
        Public Property SslOn() As String
            Get
                Return (mySslOn)
            End Get
            Set(ByVal value As String)
                mySslOn = value
            End Set
        End Property ' SslOn
        Private mySslOn As String 'On or Off

        ''' <summary>
        ''' 検証レベル
        ''' </summary>
        Public Property VerificationStrength() As AdminSetting.Network.Parameter.CVerificationStrength
            Get
                Return (myVerificationStrength)
            End Get
            Set(ByVal value As AdminSetting.Network.Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' This setting is an object rather than a string. The constructor and SetDefault create a
        ''' new one, and Copy takes it from the source's own Copy method.
        ''' </summary>
        Private myVerificationStrength As AdminSetting.Network.Parameter.CVerificationStrength '検証レベル

        ''' <summary>
        ''' PortNo
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return (myPortNo)
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property ' PortNo
        Private myPortNo As String

        ''' <summary>
        ''' SslPortNo
        ''' </summary>
        Public Property SslPortNo() As String
            Get
                Return (mySslPortNo)
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property ' SslPortNo
        Private mySslPortNo As String

        ''' <summary>
        ''' Authentication Method
        ''' </summary>
        Public Property AuthenticationMethod() As String
            Get
                Return (myAuthenticationMethod)
            End Get
            Set(ByVal value As String)
                myAuthenticationMethod = value
            End Set
        End Property ' AuthenticationMethod
        Private myAuthenticationMethod As String

        ''' <summary>
        ''' LdapUser(LoginUser and LoginPassword)
        ''' </summary>
        Public Property LdapUser() As CLdapUser
            Get
                Return (myLdapUser)
            End Get
            Set(ByVal value As CLdapUser)
                myLdapUser = value
            End Set
        End Property ' LdapUser
        ''' <summary>
        ''' Also an object. The constructor and SetDefault create a new CLdapUser, and Copy fills it
        ''' from LdapUser.Copy.
        ''' </summary>
        Private myLdapUser As CLdapUser 'Ldap User(User name,Password)

        ''' <summary>
        ''' Referral
        ''' </summary>
        Public Property Referral() As String
            Get
                Return (myReferral)
            End Get
            Set(ByVal value As String)
                myReferral = value
            End Set
        End Property ' Referral
        Private myReferral As String

        ''' <summary>
        ''' エディットフラグ
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property ' EditFlg
        ''' <summary>
        ''' EditFlag is the state the Is... methods read. It starts as NotRegistered, Copy carries
        ''' it over, SetDefault leaves it unchanged, and Equals does not compare it.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag   'エディットフラグ
#End Region 'End プロパティ

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every string field starts with a value that is not Nothing. Equals depends on this
            ' because it calls String.Equals on this instance's values. SetDefault applies the
            ' same defaults, except that only the constructor sets Index to 0 and EditFlag to
            ' NotRegistered.
            MyBase.New()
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
            ' A new verification-strength object and a new CLdapUser are created for each
            ' instance, so two fresh entries never share them.
            myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_OFF

            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub ' New
#End Region 'End コンストラクタ

#Region "コピー メソッド"
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIccServerGroupServerInfo
            ' Starts from a freshly constructed entry and then overwrites its defaults one
            ' property at a time.
            Dim objInfo As New CIccServerGroupServerInfo()

            With objInfo
                .Index = Index
                .Entry = Entry
                .TimeOut = TimeOut
                .ServerKind = ServerKind
                .ServerAddress = ServerAddress
                .SearchBase = SearchBase
                .SearchRange = SearchRange
                .SearchBase2 = SearchBase2
                .SearchRange2 = SearchRange2
                .SearchBase3 = SearchBase3
                .SearchRange3 = SearchRange3
                .SearchAttribute = SearchAttribute
                .GetUserName = GetUserName
                .UserNameAttribute = UserNameAttribute
                .SslOn = SslOn
                ' The two object-valued settings come from their own Copy methods instead of
                ' reusing the same references. Every other property is an immutable string or an
                ' enum value and is assigned directly.
                .VerificationStrength = VerificationStrength.Copy()
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .Referral = Referral
                .LdapUser = LdapUser.Copy()
                ' EditFlag is copied too, so the snapshot reports the same edit state as its
                ' source.
                .EditFlag = EditFlag
            End With

            Return objInfo

        End Function
#End Region 'End コピー メソッド

#Region " 比較メソッド "
        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIccServerGroupServerInfo) As Boolean

            'インスタンス
            With objInfo
                ' The checks run in a fixed order and return False at the first difference. The
                ' argument must not be Nothing, because the With block reads its members.
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If

                'Entryは大文字小文字の違いは無視する
                If Not Me.Entry.ToUpper().Equals(.Entry.ToUpper()) Then
                    Return False
                End If

                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

                'Server Kind
                If Not Me.ServerKind.Equals(.ServerKind) Then
                    ' Different server kinds still pass when both are Nothing or empty. For
                    ' example, an empty string here and Nothing on the other side fails
                    ' String.Equals but passes this test, so the comparison continues.
                    If Not String.IsNullOrEmpty(.ServerKind) OrElse Not String.IsNullOrEmpty(Me.ServerKind) Then
                        Return False
                    End If
                End If

                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return False
                End If

                If Not Me.SearchBase.Equals(.SearchBase) Then
                    Return False
                End If
                'Search Range
                If Not Me.SearchRange.Equals(.SearchRange) Then
                    ' SearchBase has already been found equal, so a different SearchRange matters
                    ' only when that base is not empty. With both bases empty, EntireTree against
                    ' OneHierarchy still compares equal. SearchRange2 and SearchRange3 follow the
                    ' same rule with their own bases.
                    If Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase) Then
                        Return False
                    End If
                End If

                If Not Me.SearchBase2.Equals(.SearchBase2) Then
                    Return False
                End If
                'Search Range2
                If Not Me.SearchRange2.Equals(.SearchRange2) Then
                    If Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2) Then
                        Return False
                    End If
                End If
                If Not Me.SearchBase3.Equals(.SearchBase3) Then
                    Return False
                End If
                'Search Range3
                If Not Me.SearchRange3.Equals(.SearchRange3) Then
                    If Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(Me.SearchBase3) Then
                        Return False
                    End If
                End If
                'Search Attribute
                If Not Me.SearchAttribute.Equals(.SearchAttribute) Then
                    Return False
                End If
                'Get User Name
                If Not Me.GetUserName.Equals(.GetUserName) Then
                    Return False
                End If
                'User Name Attribute
                If Not Me.UserNameAttribute.Equals(.UserNameAttribute) Then
                    Return False
                End If
                'Ssl on
                If Not Me.SslOn.Equals(.SslOn) Then
                    Return False
                End If
                '検証レベル
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return False
                End If
                'Port No
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If
                'SSL Port No
                ' SSLがオフの時は、比較しない
                If Me.IsSslOn Then
                    ' SslOn has already matched, so both entries share the same SSL state here.
                    ' For example, 636 against 1636 is a mismatch only while SSL is On. Reading
                    ' IsSslOn also rewrites an empty SslOn of this instance to Off.
                    If Not Me.SslPortNo.Equals(.SslPortNo) Then
                        Return False
                    End If
                End If
                'Authentication Method
                If Not Me.AuthenticationMethod.Equals(.AuthenticationMethod) Then
                    Return False
                End If
                'Referral
                If Not Me.Referral.Equals(.Referral) Then
                    Return False
                End If
                'LdapUser
                If Not Me.LdapUser.Equals(.LdapUser) Then
                    Return False
                End If

                ' Reached only when no check above returned False.
                Return True

            End With

        End Function
#End Region 'End 比較メソッド

#Region "エントリー情報判定 処理"
        ''' <summary>
        ''' は編集対象?
        ''' </summary>
        <XmlIgnore()> _
                Public Property IsEntryInfo() As Boolean '登録対象かを示す値
            Get
                ' CType from String to Boolean accepts True or False in any case, and also accepts
                ' numeric text, where zero means False. Other text, such as an empty string,
                ' throws InvalidCastException.
                Return (CType(myEntry, Boolean))
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as the text True or False, the same form the constructor
                ' and SetDefault use.
                myEntry = value
            End Set
        End Property ' EntryInfo

        ''' <summary>
        ''' EditFlagを参照し、対象を返す
        ''' </summary>
        ''' <returns>True on Entry</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean

            'EditFlagから判断
            Select Case myEditFlag
                ' Modified, Appended and Registered count as present. NotRegistered, OnError and
                ' OnErrorDuplicate match no Case, so the function ends without a Return and yields
                ' the Boolean default False, the same result as Deleted.
                Case Common.CEnumDefine.EEditFlag.Modified, _
                Common.CEnumDefine.EEditFlag.Appended, _
                Common.CEnumDefine.EEditFlag.Registered

                    'Modified         : 編集された
                    'Appended         : 新規で追加された(Registered以外)
                    'Registered       : 読込んだまま(未編集)
                    Return True
                Case Common.CEnumDefine.EEditFlag.Deleted
                    'Deleted          : 初期化された(削除された)
                    Return False
            End Select
        End Function ' IsEntry

        ''' <summary>
        ''' 編集されたかを取得
        ''' </summary>
        ''' <returns>
        '''   True  : 編集された
        '''   False : 編集されていない
        ''' </returns>
        Public Function IsEdited() As Boolean
            'EditFlagから判断
            Select Case myEditFlag
                ' Registered marks an entry that was read and left unchanged, so it is not edited.
                ' Deleted counts as an edit here, unlike in IsEntry.
                Case Common.CEnumDefine.EEditFlag.Modified, _
                Common.CEnumDefine.EEditFlag.Appended, _
                Common.CEnumDefine.EEditFlag.Deleted
                    'Modified         : 編集された
                    'Appended         : 新規で追加された(Registered以外)
                    'Deleted          : 初期化された(削除された)
                    Return True
                Case Else
                    Return False
            End Select
        End Function ' IsEdited() As Boolean

        ''' <summary>
        ''' ERROR発生ならTrue
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' Both error flags count. An entry in error is reported as neither present by
                ' IsEntry nor edited by IsEdited.
                Case Common.CEnumDefine.EEditFlag.OnError, _
                    Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function ' IsError() As Boolean

        ''' <summary>
        ''' 削除ならTrue
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function ' IsDeleted() As Boolean

        ''' <summary>
        ''' 登録対象またはERROR発生ならTrue
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. For example, OnError gives False from IsEntry and True from
            ' IsError, so the entry still exists, while Deleted and NotRegistered both give False.
            Return IsEntry() Or IsError()
        End Function ' IsExist() As Boolean

        ''' <summary>
        ''' デフォルト情報かを取得
        ''' </summary>
        ''' <returns>
        '''   True  : デフォルト情報
        '''   False : デフォルト情報ではない
        ''' </returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must pass IsNumeric before conversion, so non-numeric text on either
            ' side returns False instead of throwing.
            If Not IsNumeric(myIndex) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If
            ' The comparison is by integer value, so an Index of 03 matches a default number of 3.
            ' A numeric string beyond the Integer range passes IsNumeric but makes CInt throw
            ' OverflowException.
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function ' IsDefault() As Boolean
#End Region 'End エントリー情報判定 処理

#Region "SELECTEDの状態取得 処理"
        ''' <summary>
        ''' SslOnのSelected状態のON/OFF(コンバート値)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSslOn() As Boolean
            Get
                ' The getter rewrites an empty or Nothing SslOn to Off in the field itself, so
                ' just reading it changes what Copy and serialization see afterwards. Only the
                ' exact text On gives True.
                If String.IsNullOrEmpty(mySslOn) Then
                    mySslOn = COMMON_OFF
                End If
                If mySslOn.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    mySslOn = COMMON_ON
                Else
                    mySslOn = COMMON_OFF
                End If
            End Set
        End Property ' IsSslOn()

        ''' <summary>
        ''' ReferralのSelected状態のON/OFF(コンバート値)
        ''' </summary>
        <XmlIgnore()>
        Public Property IsReferral() As Boolean
            Get
                ' Same handling as IsSslOn: reading turns an empty Referral into Off, and only the
                ' exact text On gives True.
                If String.IsNullOrEmpty(myReferral) Then
                    myReferral = COMMON_OFF
                End If
                If myReferral.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    myReferral = COMMON_ON
                Else
                    myReferral = COMMON_OFF
                End If
            End Set
        End Property ' IsReferral
#End Region 'End SELECTEDの状態取得 処理
        ''' <summary>
        ''' Restores the constructor's values for every setting except Index and EditFlag, which
        ''' keep their current values. The entry therefore keeps its position, and its edit state
        ''' stays as the caller last set it.
        ''' </summary>
        Public Sub SetDefault()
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
            myVerificationStrength = New AdminSetting.Network.Parameter.CVerificationStrength
            myPortNo = "389"
            mySslPortNo = "636"
            myAuthenticationMethod = AuthenticationMethod_Simple
            myLdapUser = New CLdapUser
            myReferral = COMMON_OFF
        End Sub
    End Class ' CIccServerGroupServerInfo

    ''' <summary>
    ''' リスト情報
    ''' </summary>
    <XmlType(TypeName:="IccServerGroupServerInfoList")> _
    Public Class CIccServerGroupServerInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CIccServerGroupServerInfo
            Get
                ' DirectCast requires the stored element to be a CIccServerGroupServerInfo. An
                ' index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return DirectCast(List.Item(index), CIccServerGroupServerInfo)
            End Get
            Set(ByVal value As CIccServerGroupServerInfo)
                List.Item(index) = value
            End Set
        End Property ' Item

        ''' <summary>
        ''' The typed members accept only CIccServerGroupServerInfo. XmlSerializer reads and writes
        ''' the list's elements through Add and the indexer.
        ''' </summary>
        Public Function Add(ByVal value As CIccServerGroupServerInfo) As Integer
            Return List.Add(value)
        End Function ' Add

        Public Function IndexOf(ByVal value As CIccServerGroupServerInfo) As Integer
            Return List.IndexOf(value)
        End Function ' IndexOf

        Public Sub Insert(ByVal index As Integer, ByVal value As CIccServerGroupServerInfo)
            List.Insert(index, value)
        End Sub ' Insert

        Public Sub Remove(ByVal value As CIccServerGroupServerInfo)
            List.Remove(value)
        End Sub ' Remove

        Public Function Contains(ByVal value As CIccServerGroupServerInfo) As Boolean
            Return List.Contains(value)
        End Function ' Contains

#Region "コピーメソッド"
        Public Function Copy() As CIccServerGroupServerInfoList
            Dim objList As New CIccServerGroupServerInfoList()
            Dim i As Integer

            ' Each element is copied through its own Copy, in order. The new list shares no entry
            ' objects with this one and is unaffected when this list is added to or trimmed.
            For i = 0 To Count - 1

                objList.Add(Me(i).Copy())
            Next

            Return objList

        End Function
#End Region 'End コピーメソッド

#Region "比較メソッド"
        Public Function Equals(ByVal objInfo As CIccServerGroupServerInfoList) As Boolean
            Dim i As Integer

            ' Nothing and a list of different length are unequal, while two empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                ' The comparison is by position: it calls Equals on the argument's element with
                ' this list's element as the parameter. The entry rules above, such as ignoring
                ' search ranges whose bases are empty, apply to each pair.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next i

            Return True

        End Function
#End Region 'End 比較メソッド

        ''' <summary>
        ''' ERROR発生ならTrue
        ''' </summary>
        Public Function IsError() As Boolean
            Dim intIdx As Integer
            Dim objItem As CIccServerGroupServerInfo
            ' Returns at the first entry in error. An empty list gives False.
            For intIdx = 0 To Me.Count - 1
                objItem = DirectCast(Me.Item(intIdx), CIccServerGroupServerInfo)
                If objItem.IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function ' IsError() As Boolean

        ''' <summary>
        ''' 編集されたかを取得
        ''' </summary>
        ''' <returns>
        '''   True  : 編集された
        '''   False : 編集されていない
        ''' </returns>
        Public Function IsEdited() As Boolean
            Dim intIdx As Integer
            Dim objInfo As CIccServerGroupServerInfo

            ' Returns True as soon as any entry is Modified, Appended or Deleted. An empty list,
            ' or one holding only Registered, NotRegistered or error entries, gives False.
            For intIdx = 0 To Count - 1
                objInfo = DirectCast(Item(intIdx), CIccServerGroupServerInfo)

                If objInfo.IsEdited() Then
                    Return (True)
                End If
            Next intIdx

            Return (False)

        End Function ' IsEdited() As Boolean

    End Class 'CIccServerGroupServerInfoList

End Namespace 'DRADEVIO.bt.psa.v4.DataObjectV74.Device
