' Holds IPsec settings as XML-serializable objects: an IKE policy with its ordered list of policy
' entries, an SA holder, manual-key settings split into ESP and AH algorithm parts, and an error
' list. Each of the six non-list classes sets every field to a default in New. Its Copy assigns
' the strings and calls Copy on each owned child, and its Equals compares field by field with
' ordinal string equality, returning at the first difference. The two CollectionBase lists copy
' and compare their elements by position through the element type's Copy and Equals. Values are
' kept as strings, and the public constants name the strings in use.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    '''--------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    '''     Ipsecパラメータ - IKEポリシーを定義します。
    ''' </summary>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------------------------------------------'
    <XmlType(TypeName:="IpsecPolicy")> _
    Public Class CIpsecPolicy

#Region " メンバー定数 "
        ''' <summary>
        ''' The switch-like fields (Cookie, both ICMP flags, DefaultAction) start as COMMON_OFF and
        ''' are compared as exact strings, so a field holding "off" is not equal to one holding
        ''' "Off".
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'DeadPeerDetection : デッドピア検知(秒)
        Public Const DeadPeerDetection_15 As String = "15"
        ''' <summary>
        ''' The eight DeadPeerDetection constants run from 15 to 120 in steps of 15 (15×1 up to
        ''' 15×8). In this class only DeadPeerDetection_15 is used, as the constructor default, and
        ''' the property accepts any other string as well.
        ''' </summary>
        Public Const DeadPeerDetection_30 As String = "30"
        Public Const DeadPeerDetection_45 As String = "45"
        Public Const DeadPeerDetection_60 As String = "60"
        Public Const DeadPeerDetection_75 As String = "75"
        Public Const DeadPeerDetection_90 As String = "90"
        Public Const DeadPeerDetection_105 As String = "105"
        Public Const DeadPeerDetection_120 As String = "120"
#End Region

#Region " メンバー変数 "
        ''' <summary>
        ''' Owned entry list: New creates it empty, Copy replaces it in the copy with a deep copy,
        ''' and Equals calls into it. It must therefore not be set to Nothing before Copy or Equals
        ''' runs.
        ''' </summary>
        Private myIpsecPolicyList As CIpsecPolicyList       'IpsecPolicyListオブジェクト
        ''' <summary>
        ''' Kept as text such as "15" with no numeric parse or range check, so whatever string is
        ''' set is stored and compared as written.
        ''' </summary>
        Private myDeadPeerDetection As String               'デッドピア検知(秒)
        Private myCookie As String                          'クッキー同一チェック
        Private myIpsecSettingPassedIcmp As String          'ICMP
        Private myIpsecSettingPassedIcmpV6 As String        'ICMPv6
        ''' <summary>
        ''' Starts as COMMON_OFF, not as any of the Action_ strings of CIpsecPolicyInfo.
        ''' </summary>
        Private myDefaultAction As String                   'ポリシー上に該当するIP通信がない時の動作
        ''' <summary>
        ''' Nested object that is copied and compared only through its own Copy and Equals, so it
        ''' must not be Nothing when those run.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrengthOffCN   '暗号強度

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Ipsecポリシー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecPolicyList() As CIpsecPolicyList
            Get
                ' Returns the owned list itself, not a copy, so adding or editing entries through
                ' the result changes this policy; use Copy for a detached snapshot.
                Return Me.myIpsecPolicyList
            End Get
            Set(ByVal Value As CIpsecPolicyList)
                ' Stores the given reference without copying, so the caller's list becomes shared
                ' with this object; Nothing is stored as given.
                Me.myIpsecPolicyList = Value
            End Set
        End Property

        ''' <summary>
        ''' デッドピア検知(秒)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeadPeerDetection() As String
            Get
                Return Me.myDeadPeerDetection
            End Get
            Set(ByVal Value As String)
                ' No check against the DeadPeerDetection_ constants; any string, including one
                ' outside 15 to 120, is kept.
                Me.myDeadPeerDetection = Value
            End Set
        End Property
        ''' <summary>
        ''' クッキー同一チェック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Cookie() As String
            Get
                Return Me.myCookie
            End Get
            Set(ByVal Value As String)
                Me.myCookie = Value
            End Set
        End Property
        ''' <summary>
        ''' IPSec設定ICMP
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecSettingPassedIcmp() As String
            Get
                Return Me.myIpsecSettingPassedIcmp
            End Get
            Set(ByVal Value As String)
                Me.myIpsecSettingPassedIcmp = Value
            End Set
        End Property
        ''' <summary>
        ''' IPSec設定ICMPv6
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecSettingPassedIcmpV6() As String
            Get
                Return Me.myIpsecSettingPassedIcmpV6
            End Get
            Set(ByVal Value As String)
                Me.myIpsecSettingPassedIcmpV6 = Value
            End Set
        End Property
        ''' <summary>
        ''' ポリシー上に該当するIP通信がない時の動作
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DefaultAction() As String
            Get
                Return Me.myDefaultAction
            End Get
            Set(ByVal Value As String)
                Me.myDefaultAction = Value
            End Set
        End Property

        ''' <summary>
        ''' 暗号強度
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As CVerificationStrengthOffCN
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrengthOffCN)
                Me.myVerificationStrength = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' XmlSerializer builds instances through this public parameterless constructor and
            ' then assigns only the properties found in the XML, so these defaults remain for any
            ' element the XML omits.
            Me.myIpsecPolicyList = New CIpsecPolicyList()
            ' With these defaults, two freshly built policies compare equal as long as two fresh
            ' CVerificationStrengthOffCN objects also compare equal, since the list is empty on
            ' both sides and the strings match.
            Me.myDeadPeerDetection = DeadPeerDetection_15   'デッドピア検知(秒)
            Me.myCookie = COMMON_OFF                        'クッキー同一チェック
            Me.myIpsecSettingPassedIcmp = COMMON_OFF        'IPSec設定ICMP
            Me.myIpsecSettingPassedIcmpV6 = COMMON_OFF      'IPSec設定ICMPv6
            Me.myDefaultAction = COMMON_OFF                 'ポリシー上に該当するIP通信がない時の動作
            Me.myVerificationStrength = New CVerificationStrengthOffCN    '暗号強度
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecPolicy
            ' Starts from a defaulted instance and then overwrites every field, so no constructor
            ' default survives into the result; the child objects made by New are replaced.
            Dim objValue As New CIpsecPolicy()

            With objValue
                ' Deep copy: the list's Copy copies each entry, so editing an entry in the copy
                ' leaves this policy unchanged.
                .IpsecPolicyList = Me.IpsecPolicyList.Copy()
                ' .NET strings are immutable, so sharing the same string instances gives a full
                ' value copy of these fields.
                .DeadPeerDetection = Me.DeadPeerDetection
                .Cookie = Me.Cookie
                .IpsecSettingPassedIcmp = Me.IpsecSettingPassedIcmp
                .IpsecSettingPassedIcmpV6 = Me.IpsecSettingPassedIcmpV6
                .DefaultAction = Me.DefaultAction
                ' Copied through its own Copy rather than by reference, so the two policies do not
                ' share this object.
                .VerificationStrength = Me.VerificationStrength.Copy()
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecPolicy) As Boolean
            ' objInfo must not be Nothing, because its members are read directly. Unlike
            ' CIpsecPolicyList.Equals, this method has no Nothing guard.
            With objInfo
                ' IpsecPolicyListオブジェクト
                If Me.IpsecPolicyList.Equals(.IpsecPolicyList) = False Then
                    ' The list comparison is positional: the same entries in a different order
                    ' make the policies unequal at this first step.
                    Return False
                End If
                ' デッドピア検知(秒)
                If Me.DeadPeerDetection.Equals(.DeadPeerDetection) = False Then
                    ' String.Equals is ordinal and case-sensitive, so "15" and "015" differ even
                    ' though both spell the same number.
                    Return False
                End If
                ' クッキー同一チェック
                If Me.Cookie.Equals(.Cookie) = False Then
                    Return False
                End If
                ' ICMP
                If Me.IpsecSettingPassedIcmp.Equals(.IpsecSettingPassedIcmp) = False Then
                    Return False
                End If
                ' ICMPv6
                If Me.IpsecSettingPassedIcmpV6.Equals(.IpsecSettingPassedIcmpV6) = False Then
                    Return False
                End If
                ' ポリシー上に該当するIP通信がない時の動作
                If Me.DefaultAction.Equals(.DefaultAction) = False Then
                    ' Each of these string fields must match exactly; the first mismatch returns
                    ' False and the later fields are not examined.
                    Return False
                End If
                ' 暗号強度
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    ' Delegates to CVerificationStrengthOffCN.Equals with the other policy's
                    ' object, which is passed without a Nothing check.
                    Return False
                End If
            End With

            ' Reached only when the list, every string field and the strength object all matched.
            Return True
        End Function

    End Class

    '''--------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    '''     Ipsecパラメータ - IKEポリシーリスト(0～9順)を定義します。
    ''' </summary>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------------------------------------------'
    <XmlType(TypeName:="IpsecPolicyInfo")> _
    Public Class CIpsecPolicyInfo
#Region "メンバー定数"
        ''' <summary>
        ''' Entry holds one of these two strings. IsEntry maps "On" to True and every other value,
        ''' including other casings, to False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Detection_ values; the constructor picks Detection_Both. Nothing in this class limits
        ''' Detection to these three strings.
        ''' </summary>
        Public Const Detection_Both As String = "Both"
        Public Const Detection_Send As String = "Send"
        Public Const Detection_Rcv As String = "Rcv"

        ''' <summary>
        ''' Action_ values, used as they are spelled; Action_Protect is the constructor default, and
        ''' comparisons are exact strings.
        ''' </summary>
        Public Const Action_Protect As String = "Protect"
        Public Const Action_Pass As String = "Pass"
        Public Const Action_Doscard As String = "Doscard"
        Public Const Action_Reject As String = "Reject"
#End Region

#Region "メンバー変数"
        ''' <summary>
        ''' Kept as text and set to "1" by New. Copy carries it over unchanged and Equals compares
        ''' it, so two entries that differ only in Index are unequal.
        ''' </summary>
        Private myIndex As String                           'インデックス
        ''' <summary>
        ''' Backing store for both Entry (the raw string) and IsEntry (a Boolean view); writing
        ''' through either one changes what the other returns.
        ''' </summary>
        Private myEntry As String                           '有効
        Private myName As String                            'ポリシー名
        ''' <summary>
        ''' These reference numbers are kept as strings, start as empty text, and are never parsed
        ''' or checked in this class.
        ''' </summary>
        Private myCorrespondencePartAddressNo As String     '通信相手アドレス
        Private myProtocolAssignNo As String                '対象プロトコルポート
        Private myIpsecSaNo As String                       'IPSec-SA
        Private myDetection As String                       '検知方向
        Private myAction As String                          '動作
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' 有効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                ' Raw setter that accepts any string, including Nothing. The IsEntry getter later
                ' rewrites Nothing or empty text to "Off".
                Me.myEntry = Value
            End Set
        End Property
        ''' <summary>
        ''' ポリシー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property
        ''' <summary>
        ''' 通信相手アドレスNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CorrespondencePartAddressNo() As String
            Get
                Return Me.myCorrespondencePartAddressNo
            End Get
            Set(ByVal Value As String)
                Me.myCorrespondencePartAddressNo = Value
            End Set
        End Property
        ''' <summary>
        ''' 対象プロトコルポートNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProtocolAssignNo() As String
            Get
                Return Me.myProtocolAssignNo
            End Get
            Set(ByVal Value As String)
                Me.myProtocolAssignNo = Value
            End Set
        End Property
        ''' <summary>
        ''' IPSec-SA
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecSaNo() As String
            Get
                Return Me.myIpsecSaNo
            End Get
            Set(ByVal Value As String)
                Me.myIpsecSaNo = Value
            End Set
        End Property
        ''' <summary>
        ''' 検知方向
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Detection() As String
            Get
                Return Me.myDetection
            End Get
            Set(ByVal Value As String)
                Me.myDetection = Value
            End Set
        End Property
        ''' <summary>
        ''' 動作
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Action() As String
            Get
                Return Me.myAction
            End Get
            Set(ByVal Value As String)
                Me.myAction = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' The defaults describe a disabled entry with Index "1", so a fresh entry added to a
            ' list carries Index "1" until a caller changes it.
            Me.myIndex = "1"                                'インデックス
            Me.myEntry = COMMON_OFF                         '有効
            ' Empty strings rather than Nothing, so that Equals can call String.Equals on these
            ' fields of a new entry.
            Me.myName = ""                                  'ポリシー名
            Me.myCorrespondencePartAddressNo = ""           '通信相手アドレス
            Me.myProtocolAssignNo = ""                      '対象プロトコルポート
            Me.myIpsecSaNo = ""                             'IPSec-SA
            Me.myDetection = Detection_Both                 '検知方向
            Me.myAction = Action_Protect                    '動作
        End Sub
        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecPolicyInfo
            ' Every field is a String, so assigning each one yields a fully independent entry with
            ' nothing shared that could be changed in place.
            Dim objValue As New CIpsecPolicyInfo()

            With objValue
                .Index = Me.Index                                               'インデックス
                .Entry = Me.Entry                                               '有効
                .Name = Me.Name                                                 'ポリシー名
                .CorrespondencePartAddressNo = Me.CorrespondencePartAddressNo   '通信相手アドレス
                .ProtocolAssignNo = Me.ProtocolAssignNo                         '対象プロトコルポート
                .IpsecSaNo = Me.IpsecSaNo                                       'IPSec-SA
                .Detection = Me.Detection                                       '検知方向
                .Action = Me.Action                                             '動作
            End With
            ' The copy keeps the source's Index. Adding it to a list does not renumber it.
            Return objValue

        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecPolicyInfo) As Boolean
            ' objInfo must not be Nothing, and none of this entry's fields may be Nothing, because
            ' each check calls String.Equals on them.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    ' Index is checked first. For example, entries with Index "1" and "2" return
                    ' False here, even if every other field matches.
                    Return False
                End If
                If Me.Entry.Equals(.Entry) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    ' Name comparison is case-sensitive: "Policy" and "policy" make the entries
                    ' unequal.
                    Return False
                End If
                If Me.CorrespondencePartAddressNo.Equals(.CorrespondencePartAddressNo) = False Then
                    Return False
                End If
                If Me.ProtocolAssignNo.Equals(.ProtocolAssignNo) = False Then
                    Return False
                End If
                If Me.IpsecSaNo.Equals(.IpsecSaNo) = False Then
                    Return False
                End If
                If Me.Detection.Equals(.Detection) = False Then
                    Return False
                End If
                If Me.Action.Equals(.Action) = False Then
                    Return False
                End If
            End With
            ' True only when all eight fields match as exact strings.
            Return True

        End Function

        ''' <summary>
        ''' Excluded from XML, so the entry's state is written once, through the Entry string;
        ''' IsEntry is only a Boolean view for code.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty Entry is rewritten to "Off" before
                ' the test, so reading IsEntry can change what Entry, Copy and Equals later see.
                If String.IsNullOrEmpty(Me.myEntry) Then
                    Me.myEntry = COMMON_OFF
                End If
                ' Only the exact string "On" counts as enabled. "on", "ON" or any other text reads
                ' as False.
                If Me.myEntry.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two canonical strings, so after any assignment to IsEntry, Entry
                ' is exactly "On" or "Off".
                If value Then
                    Me.myEntry = COMMON_ON
                Else
                    Me.myEntry = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    '''--------------------------------------------------------------------------------------------------------------------'
    ''' <summary>
    '''     Ipsecパラメータ - IKEポリシーリスト(0～9順)を定義します。
    ''' </summary>
    ''' <remarks></remarks>
    '''--------------------------------------------------------------------------------------------------------------------'
    <XmlType(TypeName:="IpsecPolicyList")> _
    Public Class CIpsecPolicyList : Inherits CollectionBase
#Region "メンバー定数"
        ''' <summary>
        ''' A limit of ten entries. Add and Insert in this class do not compare Count with it, so no
        ''' method here enforces the limit.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 10
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' インデックスを指定してアイテムを取得します。
        ''' </summary>
        ''' <param name="index">配列のインデックス</param>
        ''' <value>設定するアイテム</value>
        ''' <returns>指定したインデックスのアイテム</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CIpsecPolicyInfo
            Get
                Dim retItem As CIpsecPolicyInfo

                ' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to
                ' Count - 1. CType throws InvalidCastException if the stored object is not a
                ' CIpsecPolicyInfo.
                retItem = CType(Me.List.Item(index), CIpsecPolicyInfo)
                Return retItem
            End Get
            Set(ByVal Value As CIpsecPolicyInfo)
                ' Replaces the slot with the given reference; the entry is not copied.
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region " メソッド "
        ''' <summary>
        ''' アイテムをリストに追加します。
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CIpsecPolicyInfo) As Integer
            Dim ret As Integer

            ' Appends by reference and returns the new position, which equals the Count before the
            ' call; for example, adding to a list of 3 returns 3. CollectionBase rejects Nothing
            ' with ArgumentNullException.
            ret = Me.List.Add(value)
            Return ret
        End Function

        ''' <summary>
        ''' アイテムのインデックスを検索します。
        ''' </summary>
        ''' <param name="value">検索するアイテム</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CIpsecPolicyInfo) As Integer
            Dim ret As Integer

            ' Matching uses Object.Equals. CIpsecPolicyInfo does not override it, because its own
            ' Equals takes a CIpsecPolicyInfo, so only the same instance is found and a
            ' content-equal copy gives -1.
            ret = Me.List.IndexOf(value)
            Return ret
        End Function

        ''' <summary>
        ''' アイテムをリストに挿入します。
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するアイテム</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecPolicyInfo)
            ' Shifts later entries up by one, and index may equal Count to append. Position
            ' matters because list Equals compares entries by index.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' アイテムをリストから削除します。
        ''' </summary>
        ''' <param name="value">削除するアイテム</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CIpsecPolicyInfo)
            ' Removes the first element that is the same instance, using the same reference match
            ' as IndexOf. CollectionBase throws ArgumentException when no such instance is in the
            ' list, so passing a content-equal copy fails.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' アイテムがリストに存在するか確認します。
        ''' </summary>
        ''' <param name="value">確認するアイテム</param>
        ''' <returns>true:存在する／false:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CIpsecPolicyInfo) As Boolean
            Dim ret As Boolean

            ' Uses the same reference test as IndexOf: True only for the very instance that was
            ' stored.
            ret = List.Contains(value)
            Return ret
        End Function

        ''' <summary>
        ''' 自インスタンスの値をコピーした新しいインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成した新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecPolicyList
            ' Builds a new list and adds a Copy of each entry in order, so positions and contents
            ' match while no entry object is shared.
            Dim newInfo As New CIpsecPolicyList
            Dim i As Integer

            ' For an empty source the loop runs from 0 To -1, does nothing, and the result is an
            ' empty list.
            For i = 0 To Me.Count - 1
                newInfo.Add(Me.Item(i).Copy())
            Next

            Return newInfo
        End Function

        ''' <summary>
        ''' 内容の一致を確認します。
        ''' </summary>
        ''' <param name="objInfo">確認するオブジェクト</param>
        ''' <returns>true:一致／false:不一致</returns>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CIpsecPolicyList) As Boolean
            ' Nothing never equals a list, not even an empty one.
            If objInfo Is Nothing Then
                Return False
            End If

            ' A count difference ends the check early: a list of 3 never equals a list of 4.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Positional comparison through CIpsecPolicyInfo.Equals: [A, B] against [B, A]
                ' returns False at i = 0 even though both lists hold the same entries.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            ' Reached when the counts match and every position matched; two empty lists are equal.
            Return True
        End Function
#End Region

    End Class

    '--------------------------------------------------------------------------------------------------------------------'
    ' 名前     : CIpsecSa
    ' 機能     : Ipsecパラメータ - IPSec-SAリストを定義します。
    '--------------------------------------------------------------------------------------------------------------------'

    <XmlType(TypeName:="IpsecSa")> _
    Public Class CIpsecSa

#Region " メンバー変数 "

        ''' <summary>
        ''' Owned SA list: created in New, deep-copied by Copy and compared by Equals, so it must
        ''' not be Nothing when those run.
        ''' </summary>
        Private myIpsecSaInfoList As CIpsecSaInfoList       'CIpsecSaInfoList オブジェクト
        ''' <summary>
        ''' Kept as text. New sets "3600", and Equals compares it as an exact string with no numeric
        ''' parse.
        ''' </summary>
        Private myScrapTime As String                       '有効時間(秒)

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' IPSec-SA情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IpsecSaInfoList() As CIpsecSaInfoList
            Get
                ' Returns the owned list itself, so changes made through it affect this object.
                Return Me.myIpsecSaInfoList
            End Get
            Set(ByVal Value As CIpsecSaInfoList)
                Me.myIpsecSaInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' 有効時間(秒)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScrapTime() As String
            Get
                Return Me.myScrapTime
            End Get
            Set(ByVal Value As String)
                Me.myScrapTime = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' A fresh instance has an empty SA list and "3600", and XmlSerializer keeps these
            ' values for elements missing from the XML.
            Me.myIpsecSaInfoList = New CIpsecSaInfoList()
            Me.myScrapTime = "3600"
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecSa
            Dim objValue As New CIpsecSa()

            With objValue
                ' Copied through CIpsecSaInfoList.Copy, so the new object does not share the list
                ' with this one.
                .IpsecSaInfoList = Me.IpsecSaInfoList.Copy()
                .ScrapTime = Me.ScrapTime
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecSa) As Boolean
            ' objInfo must not be Nothing, because its members are read without a check.
            With objInfo
                ' Ipsec-SAリストオブジェクト
                If Me.IpsecSaInfoList.Equals(.IpsecSaInfoList) = False Then
                    ' The list is compared first through CIpsecSaInfoList.Equals; the time string
                    ' is checked only if the lists match.
                    Return False
                End If
                ' 有効時間(秒)
                If Me.ScrapTime.Equals(.ScrapTime) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '--------------------------------------------------------------------------------------------------------------------'
    '     Ipsecパラメータ - Manualを定義します。
    '--------------------------------------------------------------------------------------------------------------------'

    <XmlType(TypeName:="IpsecManual")> _
    Public Class CIpsecManual

#Region " メンバー変数 "

        ''' <summary>
        ''' The two algorithm objects are owned children: New creates them, Copy copies them through
        ''' their own Copy, and Equals compares them before any string field.
        ''' </summary>
        Private myEncryptionAlgorithmInfo As CIpsecManualEncryptionAlgorithmInfo
        Private myAhAuthAlgorithmInfo As CIpsecManualAhAuthAlgorithmInfo
        ''' <summary>
        ''' The receive and send SPI values are separate strings, and New sets both to "256".
        ''' </summary>
        Private mySaManualRcvSaIndex As String      '暗号化(受信) SA Parameters(SPI)
        Private mySaManualSendSaIndex As String     '暗号化(送信) SA Parameters(SPI)
        ''' <summary>
        ''' The four key strings start empty and are copied and compared like the other strings. No
        ''' length or format check is made on them in this class.
        ''' </summary>
        Private myManualRcvEncKey As String         '暗号化(受信) 暗号鍵(4桁)
        Private myManualSendEncKey As String        '暗号化(送信) 暗号鍵(4桁)
        Private myManualRcvAuthKey As String        '暗号化(受信) 認証鍵(4桁)
        Private myManualSendAuthKey As String       '暗号化(送信) 認証鍵(4桁)

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' EncryptionAlgorithmInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="EncryptionAlgorithmInfo")> _
        Public Property EncryptionAlgorithmInfo() As CIpsecManualEncryptionAlgorithmInfo
            Get
                Return Me.myEncryptionAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualEncryptionAlgorithmInfo)
                Me.myEncryptionAlgorithmInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' AhAuthAlgorithmInfo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="AhAuthAlgorithmInfo")> _
        Public Property AhAuthAlgorithmInfo() As CIpsecManualAhAuthAlgorithmInfo
            Get
                Return Me.myAhAuthAlgorithmInfo
            End Get
            Set(ByVal Value As CIpsecManualAhAuthAlgorithmInfo)
                Me.myAhAuthAlgorithmInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 暗号化(受信) SA Parameters(SPI)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SaManualRcvSaIndex() As String
            Get
                Return Me.mySaManualRcvSaIndex
            End Get
            Set(ByVal Value As String)
                Me.mySaManualRcvSaIndex = Value
            End Set
        End Property


        ''' <summary>
        ''' 暗号化(送信) SA Parameters(SPI)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SaManualSendSaIndex() As String
            Get
                Return Me.mySaManualSendSaIndex
            End Get
            Set(ByVal Value As String)
                Me.mySaManualSendSaIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化(受信) 暗号鍵(4桁)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualRcvEncKey() As String
            Get
                Return Me.myManualRcvEncKey
            End Get
            Set(ByVal Value As String)
                Me.myManualRcvEncKey = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化(送信) 暗号鍵(4桁)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualSendEncKey() As String
            Get
                Return Me.myManualSendEncKey
            End Get
            Set(ByVal Value As String)
                Me.myManualSendEncKey = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化(受信) 認証鍵(4桁)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualRcvAuthKey() As String
            Get
                Return Me.myManualRcvAuthKey
            End Get
            Set(ByVal Value As String)
                Me.myManualRcvAuthKey = Value
            End Set
        End Property
        ''' <summary>
        ''' 暗号化(送信) 認証鍵(4桁)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ManualSendAuthKey() As String
            Get
                Return Me.myManualSendAuthKey
            End Get
            Set(ByVal Value As String)
                Me.myManualSendAuthKey = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' Both children are created here so that Copy and Equals can call into them on a fresh
            ' instance.
            Me.myEncryptionAlgorithmInfo = New CIpsecManualEncryptionAlgorithmInfo
            Me.myAhAuthAlgorithmInfo = New CIpsecManualAhAuthAlgorithmInfo
            ' Both SPI indexes start as the same string "256", so two fresh objects match on them.
            Me.mySaManualRcvSaIndex = "256"                                     '暗号化(受信) SA Parameters(SPI)
            Me.mySaManualSendSaIndex = "256"                                    '暗号化(送信) SA Parameters(SPI)
            ' The key strings start empty rather than Nothing, so Equals can call String.Equals on
            ' them.
            Me.myManualRcvEncKey = ""                                           '暗号化(受信) 暗号鍵(4桁)
            Me.myManualSendEncKey = ""                                          '暗号化(送信) 暗号鍵(4桁)
            Me.myManualRcvAuthKey = ""                                          '暗号化(受信) 認証鍵(4桁)
            Me.myManualSendAuthKey = ""                                         '暗号化(送信) 認証鍵(4桁)
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecManual
            ' Starts from defaults and then overwrites every field, so the children made by New
            ' are replaced.
            Dim objValue As New CIpsecManual

            With objValue
                ' The algorithm children are copied rather than shared, while the SPI and key
                ' strings below are immutable and can be shared safely by reference.
                .EncryptionAlgorithmInfo = Me.EncryptionAlgorithmInfo.Copy()                    '暗号アルゴリズム
                .AhAuthAlgorithmInfo = Me.AhAuthAlgorithmInfo.Copy()                            '認証アルゴリズム
                .SaManualRcvSaIndex = Me.SaManualRcvSaIndex                                     '暗号化(受信) SA Parameters(SPI)
                .SaManualSendSaIndex = Me.SaManualSendSaIndex                                   '暗号化(送信) SA Parameters(SPI)
                .ManualRcvEncKey = Me.ManualRcvEncKey                                           '暗号化(受信) 暗号鍵(4桁)
                .ManualSendEncKey = Me.ManualSendEncKey                                         '暗号化(送信) 暗号鍵(4桁)
                .ManualRcvAuthKey = Me.ManualRcvAuthKey                                         '暗号化(受信) 認証鍵(4桁)
                .ManualSendAuthKey = Me.ManualSendAuthKey                                       '暗号化(送信) 認証鍵(4桁)
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecManual) As Boolean
            ' objInfo must not be Nothing. The checks run algorithms first, then SPIs, then keys,
            ' and stop at the first difference.
            With objInfo
                ' 暗号アルゴリズム
                If Me.EncryptionAlgorithmInfo.Equals(.EncryptionAlgorithmInfo) = False Then
                    Return False
                End If
                ' 認証アルゴリズム
                If Me.AhAuthAlgorithmInfo.Equals(.AhAuthAlgorithmInfo) = False Then
                    Return False
                End If
                ' 暗号化(受信) SA Parameters(SPI)
                If Me.SaManualRcvSaIndex.Equals(.SaManualRcvSaIndex) = False Then
                    Return False
                End If
                ' 暗号化(送信) SA Parameters(SPI)
                If Me.SaManualSendSaIndex.Equals(.SaManualSendSaIndex) = False Then
                    Return False
                End If
                ' 暗号化(受信) 暗号鍵(4桁)
                If Me.ManualRcvEncKey.Equals(.ManualRcvEncKey) = False Then
                    Return False
                End If
                '  暗号化(送信) 暗号鍵(4桁)
                If Me.ManualSendEncKey.Equals(.ManualSendEncKey) = False Then
                    Return False
                End If
                ' 暗号化(受信) 認証鍵(4桁)
                If Me.ManualRcvAuthKey.Equals(.ManualRcvAuthKey) = False Then
                    Return False
                End If
                ' 暗号化(送信) 認証鍵(4桁)
                If Me.ManualSendAuthKey.Equals(.ManualSendAuthKey) = False Then
                    Return False
                End If
            End With

            ' Reached only when both algorithm objects and all six strings matched.
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Pairs an ESP encryption algorithm name with an AES key-size setting, both as strings. It has
    ''' no XmlType attribute, so XmlSerializer uses the class name as the type name.
    ''' </summary>
    Public Class CIpsecManualEncryptionAlgorithmInfo

#Region "メンバー定数"
        'EspEncryptionAlgorithm
        Public Const EspEncryptionAlgorithm_Null As String = "Null"
        ''' <summary>
        ''' Algorithm strings; the constructor picks EspEncryptionAlgorithm_Null.
        ''' </summary>
        Public Const EspEncryptionAlgorithm_Des_Cbc As String = "Des_Cbc"
        Public Const EspEncryptionAlgorithm_3Des_Cbc As String = "3Des_Cbc"
        Public Const EspEncryptionAlgorithm_Aes_Cbc As String = "Aes_Cbc"

        'AesManualKey
        Public Const AesManualKey_OFF As String = "Off"
        ''' <summary>
        ''' Key-size strings plus AesManualKey_OFF, which New uses as the default. Nothing here ties
        ''' AesManualKey to the Aes_Cbc algorithm, so the two fields can be set independently.
        ''' </summary>
        Public Const AesManualKey_128 As String = "128"
        Public Const AesManualKey_192 As String = "192"
        Public Const AesManualKey_256 As String = "256"

#End Region

#Region " メンバー変数 "

        Private myEspEncryptionAlgorithm As String
        Private myAesManualKey As String

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' EspEncryptionAlgorithm 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EspEncryptionAlgorithm() As String
            Get
                Return Me.myEspEncryptionAlgorithm
            End Get
            Set(ByVal Value As String)
                Me.myEspEncryptionAlgorithm = Value
            End Set
        End Property
        ''' <summary>
        ''' AesManual Key
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AesManualKey() As String
            Get
                Return Me.myAesManualKey
            End Get
            Set(ByVal Value As String)
                Me.myAesManualKey = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' A fresh object holds "Null" and "Off", so two fresh objects compare equal.
            Me.myEspEncryptionAlgorithm = EspEncryptionAlgorithm_Null
            Me.myAesManualKey = AesManualKey_OFF
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecManualEncryptionAlgorithmInfo
            Dim objValue As New CIpsecManualEncryptionAlgorithmInfo

            With objValue
                ' Both fields are strings, so these two assignments make a full value copy.
                .EspEncryptionAlgorithm = Me.EspEncryptionAlgorithm
                .AesManualKey = Me.AesManualKey
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecManualEncryptionAlgorithmInfo) As Boolean
            ' objInfo must not be Nothing; both fields are compared as exact, case-sensitive
            ' strings.
            With objInfo
                If Me.EspEncryptionAlgorithm.Equals(.EspEncryptionAlgorithm) = False Then
                    Return False
                End If
                If Me.AesManualKey.Equals(.AesManualKey) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
    '--------------------------------------------------------------------------------------------------------------------'
    ' 名前     : CIpsecManualAhAuthAlgorithmInfo
    ' 機能     : IpsecパラメータAhAuthAlgorithmを定義します。
    '--------------------------------------------------------------------------------------------------------------------'
    Public Class CIpsecManualAhAuthAlgorithmInfo

#Region "メンバー定数"
        'AhAuthAlgorithm
        Public Const AhAuthAlgorithm_None = "None"
        ''' <summary>
        ''' AH algorithm names; New picks AhAuthAlgorithm_None.
        ''' </summary>
        Public Const AhAuthAlgorithm_Md5 = "Md5"
        Public Const AhAuthAlgorithm_Sha1 = "Sha1"
        Public Const AhAuthAlgorithm_Sha2 = "Sha2"
        Public Const AhAuthAlgorithm_AesXcbc = "AesXcbc"

        'Sha2ManualKey
        Public Const Sha2ManualKey_OFF = "Off"
        ''' <summary>
        ''' MAC-length strings plus Sha2ManualKey_OFF, which New uses as the default. Nothing here
        ''' links this setting to AhAuthAlgorithm being Sha2.
        ''' </summary>
        Public Const Sha2ManualKey_256 = "256"
        Public Const Sha2ManualKey_384 = "384"
        Public Const Sha2ManualKey_512 = "512"

#End Region

#Region " メンバー変数 "

        Private myAhAuthAlgorithm As String
        Private mySha2ManualKey As String

#End Region

#Region " プロパティ "
        ''' <summary>
        ''' 暗号アルゴリズム - 認証アルゴリズム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AhAuthAlgorithm() As String
            Get
                Return Me.myAhAuthAlgorithm
            End Get
            Set(ByVal Value As String)
                Me.myAhAuthAlgorithm = Value
            End Set
        End Property
        ''' <summary>
        ''' 認証アルゴリズム - MAC長(Sha2Manual)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Sha2ManualKey() As String
            Get
                Return Me.mySha2ManualKey
            End Get
            Set(ByVal Value As String)
                Me.mySha2ManualKey = Value
            End Set
        End Property

#End Region
        ''' <summary>
        ''' コンストラクタ : インスタンスを初期化します。
        ''' </summary>
        ''' <remarks>初期値：プロパティ値を初期値に設定する</remarks>
        Public Sub New()
            ' A fresh object holds "None" and "Off", so two fresh objects compare equal.
            Me.myAhAuthAlgorithm = AhAuthAlgorithm_None
            Me.mySha2ManualKey = Sha2ManualKey_OFF
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecManualAhAuthAlgorithmInfo
            Dim objValue As New CIpsecManualAhAuthAlgorithmInfo

            With objValue
                ' Both fields are strings, so these assignments make a full value copy.
                .AhAuthAlgorithm = Me.AhAuthAlgorithm
                .Sha2ManualKey = Me.Sha2ManualKey
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>true:同一／false:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpsecManualAhAuthAlgorithmInfo) As Boolean
            ' objInfo must not be Nothing; the algorithm is compared first, then the key setting,
            ' both as exact strings.
            With objInfo
                If Me.AhAuthAlgorithm.Equals(.AhAuthAlgorithm) = False Then
                    Return False
                End If
                If Me.Sha2ManualKey.Equals(.Sha2ManualKey) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
    '--------------------------------------------------------------------------------------------------------------------'
    ' 名前     : CIpsecErrorList
    ' 機能     : Ipsec工場パラメータエラーリストを定義します。
    '--------------------------------------------------------------------------------------------------------------------'
    <XmlType(TypeName:="IpsecErrorList")> _
    Public Class CIpsecErrorList : Inherits CollectionBase

#Region " プロパティ "
        ''' <summary>
        ''' エラーインフォリスト
        ''' </summary>
        ''' <param name="index">配列のインデックス</param>
        ''' <value>設定するアイテム</value>
        ''' <returns>指定したインデックスのアイテム</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CIpsecErrorInfo
            Get
                Dim retItem As CIpsecErrorInfo

                ' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to
                ' Count - 1. CType throws InvalidCastException if the stored object is not a
                ' CIpsecErrorInfo.
                retItem = CType(Me.List.Item(index), CIpsecErrorInfo)
                Return retItem
            End Get
            Set(ByVal Value As CIpsecErrorInfo)
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region " メソッド "
        ''' <summary>
        ''' アイテムをリストに追加します。
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CIpsecErrorInfo) As Integer
            Dim ret As Integer

            ' Appends by reference and returns the new index, which equals the previous Count.
            ' CollectionBase rejects Nothing with ArgumentNullException.
            ret = Me.List.Add(value)
            Return ret
        End Function

        ''' <summary>
        ''' アイテムのインデックスを検索します。
        ''' </summary>
        ''' <param name="value">検索するアイテム</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CIpsecErrorInfo) As Integer
            Dim ret As Integer

            ' Matching goes through Object.Equals as CIpsecErrorInfo defines it, not through a
            ' CIpsecErrorInfo-typed Equals; -1 means no match.
            ret = Me.List.IndexOf(value)
            Return ret
        End Function

        ''' <summary>
        ''' アイテムをリストに挿入します。
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するアイテム</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CIpsecErrorInfo)
            ' Shifts later errors up by one, and index may equal Count to append. Order matters to
            ' Equals.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' アイテムをリストから削除します。
        ''' </summary>
        ''' <param name="value">削除するアイテム</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CIpsecErrorInfo)
            ' CollectionBase throws ArgumentException when no matching element is found, so
            ' callers remove only items they know are present.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' アイテムがリストに存在するか確認します。
        ''' </summary>
        ''' <param name="value">確認するアイテム</param>
        ''' <returns>true:存在する／false:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CIpsecErrorInfo) As Boolean
            Dim ret As Boolean

            ' Uses the same Object.Equals match as IndexOf.
            ret = List.Contains(value)
            Return ret
        End Function

        ''' <summary>
        ''' 自インスタンスの値をコピーした新しいインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成した新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpsecErrorList
            Dim newInfo As New CIpsecErrorList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Adds a Copy of each error in order, so the new list shares no element objects
                ' with this one; an empty source gives an empty list.
                newInfo.Add(Me.Item(i).Copy())
            Next

            Return newInfo
        End Function

        ''' <summary>
        ''' 内容の一致を確認します。
        ''' </summary>
        ''' <param name="objInfo">確認するオブジェクト</param>
        ''' <returns>true:一致／false:不一致</returns>
        ''' <remarks></remarks>
        Public Shadows Function Equals(ByVal objInfo As CIpsecErrorList) As Boolean
            ' Nothing never equals a list, not even an empty one.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are unequal without looking at any element.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Positional comparison through CIpsecErrorInfo's typed Equals, so the same errors
                ' in a different order make the lists unequal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            ' Reached when the counts match and every position matched; two empty lists are equal.
            Return True
        End Function
#End Region

    End Class
End Namespace
