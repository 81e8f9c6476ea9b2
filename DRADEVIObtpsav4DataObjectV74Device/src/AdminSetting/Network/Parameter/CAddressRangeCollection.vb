' Defines one address-filter entry, CAddressRange, and a typed list of such entries,
' CAddressRangeCollection. An entry stores its settings as strings for XML, with IsEnable as a
' Boolean view over Enable. It can hold an address in three forms, and AddressType decides which
' form Equals compares. Its lifecycle is tracked in an EEditFlag value, which drives the IsEntry,
' IsEdited, IsError, IsExist, IsDeleted and IsEmptyPacketFilterData tests. The collection wraps
' CollectionBase with typed members and builds a deep Copy, a positional Equals, and any-item
' IsError and IsEdited checks on the per-entry methods.
Option Strict On
Namespace AdminSetting.Network.Parameter
''' -----------------------------------------------------------------------------
''' Class    : Device.AdminSetting.Network.Parameter.CAddressRange
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' アドレス（範囲）クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType("AddressRange", Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
Public Class CAddressRange


    ''' <summary>
    ''' These are the values stored in the string properties. The constructor and SetDefault use
    ''' Off, Input, IPv4 and Accept as the defaults.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
    Public Const COMMON_ADDRESSINOUT_INPUT As String = "Input"
    Public Const COMMON_ADDRESSINOUT_OUTPUT As String = "OutPut"
    Public Const COMMON_ADDRESSTYPE_IPV4 As String = "IPv4"
    Public Const COMMON_ADDRESSTYPE_IPV6 As String = "IPv6"
    Public Const COMMON_ADDRESSTYPE_MAC As String = "Mac"
    Public Const COMMON_ADDRESSPOLICY_DROP As String = "Drop"
    Public Const COMMON_ADDRESSPOLICY_ACCEPT As String = "Accept"
    Public Const Attribute_Enabled As String = "Enabled"
    Public Const Attribute_Disabled As String = "Disabled"
    Public Const Attribute_Allow As String = "Allow"
    Public Const Attribute_Deny As String = "Deny"
    Public Const Attribute_Send As String = "Send"
    Public Const Attribute_Receive As String = "Receive"


    ' Indexの定義
    Private myIndex As String
    ''' <summary>
    ''' Equals ignores Index, so two entries with different Index text but identical settings
    ''' compare equal.
    ''' </summary>
    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal Value As String)
            Me.myIndex = Value
        End Set
    End Property

    ' IPv4 Addreseの定義
    Private myIPv4Address As CIPv4Address
    ''' <summary>
    ''' The constructor always puts a new CIPv4Address here. Copy and SetDefault call methods on
    ''' this object, so it must not be Nothing when they run.
    ''' </summary>
    Public Property IPv4Address() As CIPv4Address
        Get
            Return Me.myIPv4Address
        End Get
        Set(ByVal Value As CIPv4Address)
            Me.myIPv4Address = Value
        End Set
    End Property

    'IPv6 Addressの定義
    Private myIPv6Address As String
    Public Property IPv6Address() As String
        Get
            Return Me.myIPv6Address
        End Get
        Set(ByVal Value As String)
            Me.myIPv6Address = Value
        End Set
    End Property

    'Mac Addressの定義
    Private myMacAddress As String
    Public Property MacAddress() As String
        Get
            Return Me.myMacAddress
        End Get
        Set(ByVal Value As String)
            Me.myMacAddress = Value
        End Set
    End Property

    ' Enableの定義
    Private myEnable As String
    ''' <summary>
    ''' Expected to be "On" or "Off". IsEnable treats only the exact text "On" as True.
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    ' AddressInOutの定義
    Private myAddressInOut As String
    Public Property AddressInOut() As String
        Get
            Return Me.myAddressInOut
        End Get
        Set(ByVal Value As String)
            Me.myAddressInOut = Value
        End Set
    End Property

    ' AddressTypeの定義
    Private myAddressType As String
    ''' <summary>
    ''' Selects which of the three address properties Equals compares. Any value other than IPv4,
    ''' IPv6 or Mac makes Equals skip the address comparison entirely.
    ''' </summary>
    Public Property AddressType() As String
        Get
            Return Me.myAddressType
        End Get
        Set(ByVal Value As String)
            Me.myAddressType = Value
        End Set
    End Property

    ' AddressPolicyの定義
    Private myAddressPolicy As String
    Public Property AddressPolicy() As String
        Get
            Return Me.myAddressPolicy
        End Get
        Set(ByVal Value As String)
            Me.myAddressPolicy = Value
        End Set
    End Property

    ''' <summary>EditFlagの定義</summary>
    ''' <remarks>廃止</remarks>
    Private myEditFlag As Device.Common.CEnumDefine.EEditFlag
    ''' <summary>EditFlag</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>廃止</remarks>
    Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
        Get
            Return Me.myEditFlag
        End Get
        Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
            Me.myEditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        ' Every string field gets a non-Nothing value here, which Equals and IsEnable rely on
        ' because they call methods on these strings. EditFlag starts as NotRegistered, so a new
        ' entry reports IsEntry and IsExist as False.
        Me.myIndex = ""
        Me.myIPv6Address = ""
        Me.myEnable = COMMON_OFF
        Me.myAddressInOut = COMMON_ADDRESSINOUT_INPUT
        Me.myAddressType = COMMON_ADDRESSTYPE_IPV4
        Me.myMacAddress = ""
        Me.myAddressPolicy = COMMON_ADDRESSPOLICY_ACCEPT
        Me.myIPv4Address = New CIPv4Address
        Me.myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
    End Sub

    ''' <summary>
    ''' インスタンスの複製を作成します
    ''' </summary>
    ''' <returns>複製されたインスタンス</returns>
    ''' <remarks>
    ''' インスタンスの複製を作成します。
    ''' </remarks>
    Public Function Copy() As CAddressRange
        Dim obj As New CAddressRange

        obj.Index = Me.Index
        obj.Enable = Me.Enable
        obj.AddressInOut = Me.AddressInOut
        obj.AddressType = Me.AddressType
        obj.AddressPolicy = Me.AddressPolicy
        ' The IPv4 address is an object, so it is duplicated through its own Copy instead of
        ' sharing the reference. The other members are strings or an enum and are assigned
        ' directly. EditFlag is copied too, so the copy keeps the same lifecycle state.
        obj.myIPv4Address = Me.IPv4Address.Copy()
        obj.myIPv6Address = Me.IPv6Address
        obj.MacAddress = Me.MacAddress
        obj.EditFlag = Me.EditFlag

        Return obj
    End Function

    ''' <summary>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">このクラスのインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CAddressRange) As Boolean
        ' objInfo must not be Nothing. Index and EditFlag are not compared, and all string
        ' comparisons are ordinal and case-sensitive.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.AddressInOut.Equals(.AddressInOut) Then
                Return False
            ElseIf Not Me.AddressType.Equals(.AddressType) Then
                Return False
            Else
                ' Only the address matching this entry's AddressType is compared. For example, two
                ' IPv4 entries with equal IPv4Address but different MacAddress text are equal.
                ' AddressType was already found equal above, so both sides would take the same
                ' branch.
                If Me.AddressType.Equals(COMMON_ADDRESSTYPE_IPV4) Then
                    If Not Me.IPv4Address.Equals(.IPv4Address) Then
                        Return False
                    End If
                ElseIf Me.AddressType.Equals(COMMON_ADDRESSTYPE_IPV6) Then
                    If Not Me.IPv6Address.Equals(.IPv6Address) Then
                        Return False
                    End If
                ElseIf Me.AddressType.Equals(COMMON_ADDRESSTYPE_MAC) Then
                    If Not Me.MacAddress.Equals(.MacAddress) Then
                        Return False
                    End If
                End If
                ' AddressPolicy is checked for every address type, including unrecognized ones
                ' where no address was compared.
                If Not Me.AddressPolicy.Equals(.AddressPolicy) Then
                    Return False
                Else
                    Return True
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Enable の有効／無効を設定する
    ''' </summary>
    ''' <returns>Enableの有効／無効</returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' A Nothing or empty Enable is replaced with "Off" in the field itself, so reading
            ' IsEnable can change what Enable serializes.
            If Me.myEnable Is Nothing OrElse Me.myEnable = String.Empty Then
                'データが無ければ、デフォルト値の設定
                Me.myEnable = CAddressRange.COMMON_OFF
            End If

            ' Only the exact text "On" is True. "ON", "on" or "Enabled" all read as False, unlike
            ' CAddressLink, where anything but "Off" is True.
            If Me.myEnable.Equals(CAddressRange.COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                Me.myEnable = CAddressRange.COMMON_ON
            Else
                Me.myEnable = CAddressRange.COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' デフォルト値を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDefault()
        ' Restores the constructor's values on this existing instance, including EditFlag back to
        ' NotRegistered.
        Me.myIndex = ""
        Me.myIPv6Address = ""
        Me.myEnable = COMMON_OFF
        Me.myAddressInOut = COMMON_ADDRESSINOUT_INPUT
        Me.myAddressType = COMMON_ADDRESSTYPE_IPV4
        Me.myMacAddress = ""
        Me.myAddressPolicy = COMMON_ADDRESSPOLICY_ACCEPT

        ' The IPv4 reset is delegated to CIPv4Address.SetDefault, and the field takes its return
        ' value. The field must already hold an instance before this call.
        Me.myIPv4Address = myIPv4Address.SetDefault()

        Me.myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
    End Sub

    ''' <summary>
    ''' データがいずれかの登録状態かどうか調べる
    ''' </summary>
    ''' <returns>登録されたデータである場合：True; それ以外：False</returns>
    ''' <remarks>
    ''' データが、NotRegistered以外の状態ならtrueを返す
    ''' </remarks>
    Public Function IsEntry() As Boolean
        ' Each flag listed here counts as registered. NotRegistered, Deleted,
        ' EmptyPacketFilterData and any other value fall to Case Else and give False.
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.NotEdited, _
                    Device.Common.CEnumDefine.EEditFlag.Creation, _
                    Device.Common.CEnumDefine.EEditFlag.Changed, _
                    Device.Common.CEnumDefine.EEditFlag.Acquired, _
                    Device.Common.CEnumDefine.EEditFlag.Getting, _
                    Device.Common.CEnumDefine.EEditFlag.Failure, _
                    Device.Common.CEnumDefine.EEditFlag.Registered

                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' データが編集または取得されたかどうか調べる
    ''' </summary>
    ''' <returns>データが編集もしくは取得されたものである場合：True; それ以外：False</returns>
    ''' <remarks>
    ''' データが、編集もしくは取得されたものであればtrueを返す
    ''' 
    ''' </remarks>
    Public Function IsEdited() As Boolean
        ' Only NotEdited, Creation and Changed count as edited. Acquired and Registered do not,
        ' although IsEntry accepts them.
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.NotEdited, _
                    Device.Common.CEnumDefine.EEditFlag.Creation, _
                    Device.Common.CEnumDefine.EEditFlag.Changed

                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' エラーが発生したデータかどうか調べる
    ''' </summary>
    ''' <returns>エラーのデータである時：True; それ以外：False</returns>
    ''' <remarks>
    ''' データが取得、登録失敗のものであればtrueを返す
    ''' </remarks>
    Public Function IsError() As Boolean
        ' Getting and Failure are the error states, and both also satisfy IsEntry.
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Getting, _
                    Device.Common.CEnumDefine.EEditFlag.Failure

                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Indexがセットされているかどうか調べる
    ''' </summary>
    ''' <returns>Indexがセットされている：True; それ以外：False</returns>
    ''' <remarks></remarks>
    Public Function IsExist() As Boolean
        ' Or evaluates both calls. IsError's two states are already among IsEntry's, so the result
        ' equals IsEntry. For example, Failure gives True Or True, and NotRegistered gives False
        ' Or False.
        Return (Me.IsEntry Or Me.IsError())
    End Function

    ''' <summary>
    ''' データが削除されたものかを返す
    ''' </summary>
    ''' <returns>データが削除されたものである場合：True; それ以外：False</returns>
    ''' <remarks>
    ''' データが削除されたものであればtrueを返す
    ''' </remarks>
    Public Function IsDeleted() As Boolean
        ' A Deleted entry fails IsEntry, IsEdited and IsError, so it is left out of the
        ' collection-level IsEdited and IsError checks.
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' データが空白状態のものかを返す
    ''' </summary>
    ''' <returns>データが空白である場合：True; それ以外：False</returns>
    ''' <remarks>
    ''' データが空白状態のものであればtrueを返す
    ''' </remarks>
    Public Function IsEmptyPacketFilterData() As Boolean
        ' EmptyPacketFilterData is recognized only here. Every other predicate in this class
        ' returns False for it.
        Select Case Me.myEditFlag
            Case Device.Common.CEnumDefine.EEditFlag.EmptyPacketFilterData
                Return True
            Case Else
                Return False
        End Select
    End Function

End Class

''' -----------------------------------------------------------------------------
''' Class	 : Device.AdminSetting.Network.Parameter.CAddressRangeCollection
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' IP/MAC Addressクラスのコレクションクラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType("AddressRangeList", Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
Public Class CAddressRangeCollection
    Inherits CollectionBase

    ''' <summary>Address rangeの登録可能上限数について</summary>
    Public Const MAX_ADDRESSRANGE As Integer = 100


    ''' <summary>
    ''' IndexからCAddressRangeインスタンスへのアクセス
    ''' </summary>
    ''' <param name="index">取得するインスタンスのインデックス</param>
    ''' <value></value>
    ''' <returns>取得したCAddressRangeインスタンス</returns>
    ''' <remarks>
    ''' </remarks>
    Public Default Property Item(ByVal index As Integer) As CAddressRange
        Get
            ' DirectCast assumes each stored item is a CAddressRange, which the typed Add, Insert
            ' and setter keep true. An index outside 0 to Count-1 throws
            ' ArgumentOutOfRangeException from the underlying list.
            Return DirectCast(Me.List(index), CAddressRange)
        End Get
        Set(ByVal Value As CAddressRange)
            Me.List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' CAddressRangeインスタンスを追加します
    ''' </summary>
    ''' <param name="value">追加するCAddressRangeインスタンス</param>
    ''' <remarks>
    ''' CAddressRangeインスタンスを追加します。
    ''' </remarks>
    Public Shadows Function Add(ByVal value As CAddressRange) As Integer
        ' Returns the zero-based position of the new item. Neither Add nor Insert compares Count
        ' against MAX_ADDRESSRANGE.
        Return Me.List.Add(value)
    End Function

    ''' <summary>
    ''' インデックスを検索します
    ''' </summary>
    ''' <param name="value">インデックスを検索するCAddressRangeインスタンス</param>
    ''' <returns>検索されたインデックス。見つからない場合は-1</returns>
    ''' <remarks>
    ''' インデックスを検索します。
    ''' </remarks>
    Public Shadows Function IndexOf(ByVal value As CAddressRange) As Integer
        ' The underlying list matches items with Object.Equals, which the Overloads
        ' Equals(CAddressRange) does not override. Lookup is therefore by reference, so a copy
        ' with equal values returns -1.
        Return Me.List.IndexOf(value)
    End Function

    ''' <summary>
    ''' インデックスに項目を挿入します
    ''' </summary>
    ''' <param name="index">項目を挿入するインデックス</param>
    ''' <param name="value">挿入するCAddressRangeインスタンス</param>
    ''' <remarks>
    ''' インデックスに項目を挿入します。
    ''' </remarks>
    Public Shadows Sub Insert(ByVal index As Integer, ByVal value As CAddressRange)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 項目を削除します
    ''' </summary>
    ''' <param name="value">削除するCAddressRangeインスタンス</param>
    ''' <remarks>
    ''' 項目を削除します。
    ''' </remarks>
    Public Shadows Sub Remove(ByVal value As CAddressRange)
        ' Removes this exact instance, matched by reference as in IndexOf. A separate copy with
        ' equal values does not match.
        Me.List.Remove(value)
    End Sub

    ''' <summary>
    ''' 指定したCAddressRangeインスタンスを含んでいるかどうか調べます
    ''' </summary>
    ''' <param name="value">検索を行うCAddressRangeのインスタンス</param>
    ''' <returns>含んでいる場合：True, 含んでいない：False</returns>
    ''' <remarks>
    ''' 指定したCAddressRangeインスタンスを含んでいるかどうか調べます。
    ''' </remarks>
    Public Shadows Function Contains(ByVal value As CAddressRange) As Boolean
        ' Matches by reference, like IndexOf, not by the value comparison in CAddressRange.Equals.
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' インスンタンスの内容をコピーする
    ''' </summary>
    ''' <returns>コピーしたインスタンス</returns>
    ''' <remarks>
    ''' インスンタンスの内容をコピーする
    ''' </remarks>
    Public Shadows Function Copy() As CAddressRangeCollection
        Dim obj As New CAddressRangeCollection

        ' Each element is duplicated with CAddressRange.Copy, so the new collection shares no
        ' entry or IPv4 address objects with this one. An empty collection yields an empty copy.
        For i As Integer = 0 To Me.Count - 1
            obj.Add(Me.Item(i).Copy)
        Next
        Return obj
    End Function

    ''' <summary>
    ''' インスンタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">調査するインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks>
    ''' インスンタンスの内容が等しいかどうか調べる
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CAddressRangeCollection) As Boolean

        ' Items are matched by position, so order matters. Lists [A, B] and [B, A] with different
        ' entries compare False.
        If objInfo Is Nothing Then
            Return False
        Else
            If objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    ' The comparison runs on objInfo's item, so that item's AddressType chooses
                    ' which address field is checked.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' エラーデータがあるかどうか調べる
    ''' </summary>
    ''' <returns>エラーデータがある場合：True; それ以外：False</returns>
    ''' <remarks>
    ''' エラーデータがあるかどうか調べる
    ''' </remarks>
    Public Function IsError() As Boolean
        ' Returns True as soon as any item is in Getting or Failure. An empty collection returns
        ' False.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsError Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 編集データがあるかどうか調べる
    ''' </summary>
    ''' <returns>編集データがある場合：True; それ以外：False</returns>
    ''' <remarks>
    ''' 編集データがあるかどうか調べる
    ''' </remarks>
    Public Function IsEdited() As Boolean
        ' Returns True if any item is NotEdited, Creation or Changed. Acquired, Registered and
        ' Deleted items do not count, and an empty collection gives False.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsEdited Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
End Namespace
