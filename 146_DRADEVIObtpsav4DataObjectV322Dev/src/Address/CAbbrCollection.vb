' Address-book data objects: a typed list of abbreviation entries (CAbbr), a group entry that
' bundles abbreviation numbers, a typed list of groups, and small holders for address, copy and
' default-job settings. Every class offers Copy, which builds a new object and copies nested
' members through their own Copy, and a typed Equals overload that compares field by field and
' stops at the first difference. The two collections compare item by item in order. Each entry's
' EditFlag carries its edit state, and the collection helpers scan those flags to count entries
' and detect errors or pending edits. CGroupAbbr also writes its data as tab-separated rows whose
' column order comes from a shared header list.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace Address

    ''' <summary>
    ''' Marked serializable and mapped to the XML namespace shared by the address types; as a
    ''' CollectionBase, its items are reached through the typed indexer and Add.
    ''' </summary>
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Address")> _
  Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Upper bound on entries, declared for callers; none of this collection's own methods, Add
        ''' and Insert included, consults it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        '==================================================================================
        '　コンストラクタ
        '==================================================================================
        Sub New()
            MyBase.New()

        End Sub

        '==================================================================================
        '　プロパティ(Indexer)
        '==================================================================================
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' Casts the stored object back to CAbbr; an index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException from the underlying list.
                Return CType(List(index), CAbbr)
            End Get
            Set(ByVal value As CAbbr)
                List(index) = value
            End Set
        End Property

        '==================================================================================
        '　追加(Add)
        '==================================================================================
        Public Function Add(ByVal value As CAbbr) As Integer
            ' Returns the zero-based position of the new item, which is the Count before the call
            ' because Add appends at the end.
            Return (List.Add(value))
        End Function

        '==================================================================================
        '　インデックス取得(IndexOf)
        '==================================================================================
        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' Returns -1 when the value is not in the list.
            Return (List.IndexOf(value))
        End Function

        '==================================================================================
        '　挿入(Insert)
        '==================================================================================
        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            ' An index equal to Count appends; items at and after index move up by one position.
            List.Insert(index, value)
        End Sub

        '==================================================================================
        '　削除(Remove)
        '==================================================================================
        Public Sub Remove(ByVal value As CAbbr)
            ' Removes only the first matching occurrence; a value that is not present is ignored
            ' without an error.
            List.Remove(value)
        End Sub

        '==================================================================================
        '　存在チェック(Contains)
        '==================================================================================
        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return (List.Contains(value))
        End Function

#Region " ICopyPastable Members "

        '==================================================================================
        '　コピー処理(Copy)
        '==================================================================================
        Public Function Copy() As CAbbrCollection
            ' The new collection gets the result of each item's own Copy rather than the item
            ' itself, so the two collections share no CAbbr instances.
            Dim myObjInfo As New CAbbrCollection
            For intIndex As Integer = 0 To Me.Count - 1
                myObjInfo.Add(Me.Item(intIndex).Copy())
            Next
            Return (myObjInfo)
        End Function

#End Region

#Region " Equals "

        '==================================================================================
        '　比較(Equals)
        '==================================================================================
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If

            ' Unequal lengths fail fast, which also ensures the indexed loop below never reads
            ' past the end of the other collection.
            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If

            For intIndex As Integer = 0 To Me.Count - 1
                ' Order matters: a list holding A then B differs from one holding B then A,
                ' because position i is compared only with position i. The comparison is called on
                ' the other collection's item.
                If (objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False) Then
                    Return (False)
                End If
            Next

            ' Two empty collections reach this line and count as equal.
            Return (True)
        End Function

#End Region

#Region "  便利なメソッド "

        '==================================================================================
        '　登録データ数を取得(GetEntryCount)
        '==================================================================================
        Public Function GetEntryCount() As Integer
            ' Only the Registered state is counted; items that are Appended or Modified are left
            ' out even though they are present. Example: flags Registered, Appended, Registered,
            ' Deleted give 2, while DataCount gives 4.
            Dim intCount As Integer = 0
            For intIndex As Integer = 0 To Me.Count - 1
                If (Me.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Registered) Then
                    intCount += 1
                End If
            Next
            Return (intCount)
        End Function

        '==================================================================================
        '　送信モードにあった登録データを取得(GetEntryCount)
        '==================================================================================
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            ' A missing or empty mode returns zero before any item is inspected, so no entry can
            ' match an empty mode.
            If (CountSendMode Is Nothing OrElse "".Equals(CountSendMode)) Then
                Return 0
            End If

            Dim intCount As Integer = 0
            For intIndex As Integer = 0 To Me.Count - 1
                ' Both conditions must hold: the item is Registered and its send mode equals the
                ' argument under String.Equals, an ordinal, case-sensitive test. AndAlso means the
                ' SendConfiguration.AddressInfo chain is read only for Registered items.
                If (Me.Item(intIndex).EditFlag = CEnumDefine.EEditFlag.Registered AndAlso CountSendMode.Equals(Me.Item(intIndex).SendConfiguration.AddressInfo.SendMode)) Then
                    intCount += 1
                End If
            Next
            Return (intCount)
        End Function

        '==================================================================================
        '　エラーデータチェック(IsError)
        '==================================================================================
        Public Function IsError() As Boolean
            ' Stops at the first item that reports an error; an empty collection yields False.
            For intIndex As Integer = 0 To Me.Count - 1
                If (Me.Item(intIndex).IsError()) Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

        '==================================================================================
        '　編集データ存在チェック(IsEdited)
        '==================================================================================
        Public Function IsEdited() As Boolean
            ' Same early exit as IsError, driven by each item's own IsEdited; an empty collection
            ' yields False.
            For intIndex As Integer = 0 To Me.Count - 1
                If (Me.Item(intIndex).IsEdited()) Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

        '==================================================================================
        '　単縮キー番号で取得(Item)
        '==================================================================================
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                ' Linear scan that returns the first item whose AbbrNo equals key, or Nothing when
                ' none matches; if two items share a number, this property never reaches the later
                ' one.
                For intIndex As Integer = 0 To Me.Count - 1
                    If (key.Equals(Me.Item(intIndex).AbbrNo)) Then
                        Return (Me.Item(intIndex))
                    End If
                Next
                Return (Nothing)
            End Get
        End Property

#End Region

#Region " バージョン管理用キーを取得する Publicメソッド "

        ''' <summary>
        ''' バージョン管理用キーを取得します。
        ''' </summary>
        ''' <returns>バージョン管理用キー(System.String)</returns>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey

            ' A fixed key, the same text that begins the XML namespaces of these types.
            Return ("DataObjectV322")

        End Function

#End Region

#Region " Clone Publicメソッド "

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Delegates to Copy, so Clone yields the same item-by-item copy, typed as Object.
            Return Copy()
        End Function

#End Region

#Region " シリアライズ処理 "

        ''' <summary>
        ''' シリアライズ処理
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                                 ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData

            '実行時の型をシリアライズ対象として保存する
            info.SetType(Me.GetType())

        End Sub

#End Region

#Region " IPackageDataのImplements "

#Region " データ件数を返す Publicメソッド "

        ''' <summary>
        ''' データ件数を返します。
        ''' </summary>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount

            ' Counts every stored item whatever its EditFlag, unlike GetEntryCount, which counts
            ' only Registered ones.
            Return (Me.Count)

        End Function

#End Region

#End Region

        Public Function GetSmimeDataCount() As Integer
            Dim nSmimeDataCount As Integer = 0

            ' For Each walks the underlying list, so adding or removing items inside the loop
            ' would raise InvalidOperationException.
            For Each vItem As CAbbr In MyBase.List
                ' An entry counts when its certificate data exists and holds at least one element;
                ' EditFlag is not checked, so unregistered or deleted entries that carry data are
                ' counted as well. AndAlso keeps Length from being read when the data is Nothing.
                If vItem.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso
                    vItem.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    nSmimeDataCount += 1
                End If
            Next

            Return (nSmimeDataCount)
        End Function
    End Class

    ''' <summary>
    ''' Holds three settings matching the XML shape listed below; all of them stay strings, so
    ''' MaxValue is not parsed or range-checked here.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Address")> _
  Public Class CAddressConfiguration

#Region " Declaration "

        '要素一覧
        '<Address>
        '  <Configuration>
        '      <Support></Support>
        '      <MaxValue></MaxValue>
        '      <UserEdit></UserEdit>
        '  </Configuration
        '</Address>

#End Region

#Region " Field "

        ''' <summary>
        ''' Fields start as empty strings rather than Nothing, so Equals can call String.Equals on
        ''' them for a freshly built instance.
        ''' </summary>
        Private mySupport As String = ""
        Private myMaxValue As String = ""
        Private myUserEdit As String = ""

#End Region

#Region " Public Property "

        'サポート有無
        Public Property Support() As String
            Get
                '---------------
                ' サポート有無を返す
                '---------------
                Return (mySupport)
            End Get
            Set(ByVal Value As String)
                '---------------
                ' サポート有無をセットする
                '---------------
                mySupport = Value
            End Set
        End Property
        '最大登録件数
        Public Property MaxValue() As String
            Get
                '---------------
                ' 最大登録件数を返す
                '---------------
                Return (myMaxValue)
            End Get
            Set(ByVal Value As String)
                '---------------
                ' 最大登録件数をセットする
                '---------------
                myMaxValue = Value
            End Set
        End Property
        'ユーザー編集可
        Public Property UserEdit() As String
            Get
                '---------------
                ' ユーザー編集可を返す
                '---------------
                Return (myUserEdit)
            End Get
            Set(ByVal Value As String)
                '---------------
                ' ユーザー編集可をセットする
                '---------------
                myUserEdit = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        '==================================================================================
        '　コンストラクタ
        '==================================================================================
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Copy/Equals "

        '==================================================================================
        '　コピー処理(Copy)
        '==================================================================================
        Public Function Copy() As CAddressConfiguration
            ' Strings are immutable, so copying the references still gives an object independent
            ' of this one.
            Dim copyData As New CAddressConfiguration
            With copyData
                .Support = Me.Support
                .MaxValue = Me.MaxValue
                .UserEdit = Me.UserEdit
            End With
            Return (copyData)
        End Function

        '==================================================================================
        '　比較(Equals)
        '==================================================================================
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' The argument is used directly, with no Nothing check before the With block reads its
            ' properties.
            Dim targetData As CAddressConfiguration
            targetData = objInfo
            With targetData
                ' Each comparison is ordinal and case-sensitive, and the first mismatch returns
                ' False without checking the remaining fields.
                If (mySupport.Equals(.Support) = False) Then Return (False)
                If (myMaxValue.Equals(.MaxValue) = False) Then Return (False)
                If (myUserEdit.Equals(.UserEdit) = False) Then Return (False)
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Same pattern as CAddressConfiguration but with only Support and MaxValue, per the XML shape
    ''' below.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Address")> _
  Public Class CCopyConfiguration

#Region " Declaration "

        '要素一覧
        '<Copy>
        '  <Configuration>
        '      <Support></Support>
        '      <MaxValue></MaxValue>
        '  </Configuration
        '</Copy>

#End Region

#Region " Field "

        ''' <summary>
        ''' Empty-string defaults keep String.Equals in Equals callable on a new instance.
        ''' </summary>
        Private mySupport As String = ""
        Private myMaxValue As String = ""

#End Region

#Region " Public Property "

        'サポート有無
        Public Property Support() As String
            Get
                '---------------
                ' サポート有無を返す
                '---------------
                Return (mySupport)
            End Get
            Set(ByVal Value As String)
                '---------------
                ' サポート有無をセットする
                '---------------
                mySupport = Value
            End Set
        End Property
        '最大登録件数
        Public Property MaxValue() As String
            Get
                '---------------
                ' 最大登録件数を返す
                '---------------
                Return (myMaxValue)
            End Get
            Set(ByVal Value As String)
                '---------------
                ' 最大登録件数をセットする
                '---------------
                myMaxValue = Value
            End Set
        End Property

#End Region

#Region " Constructor "

        '==================================================================================
        '　コンストラクタ
        '==================================================================================
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Copy/Equals "

        '==================================================================================
        '　コピー処理(Copy)
        '==================================================================================
        Public Function Copy() As CCopyConfiguration
            ' Both values are immutable strings, so the copy shares nothing mutable with this
            ' object.
            Dim copyData As New CCopyConfiguration
            With copyData
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Return (copyData)
        End Function

        '==================================================================================
        '　比較(Equals)
        '==================================================================================
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            Dim targetData As CCopyConfiguration
            targetData = objInfo
            With targetData
                ' Support is compared before MaxValue, and the method returns at the first
                ' difference, ordinal and case-sensitive.
                If (mySupport.Equals(.Support) = False) Then Return (False)
                If (myMaxValue.Equals(.MaxValue) = False) Then Return (False)
            End With
            Return (True)
        End Function

#End Region

    End Class

    ''' <summary>DefaultAddressクラス</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Address")> _
  Public Class CDefulatAddressSetting

#Region "Fieldの宣言"

        ''' <summary>
        ''' Default scan, fax and send jobs; the constructor fills all three, and Copy and Equals
        ''' rely on them being set.
        ''' </summary>
        Private myDefaultScanJob As CProgramKey
        Private myDefaultFaxJob As CProgramKey
        Private myDefaultSendJob As Parameter.CSendJobInf

#End Region

#Region "Public Property"
        Public Property DefaultScanJob() As CProgramKey
            '-----------------
            'DefaultのJob番号を返す
            '-----------------
            Get
                Return (myDefaultScanJob)
            End Get

            '-----------------
            'DefaultのJob番号を設定
            '-----------------
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        Public Property DefaultFaxJob() As CProgramKey
            '-----------------
            'DefaultのJob番号を返す
            '-----------------
            Get
                Return (myDefaultFaxJob)
            End Get

            '-----------------
            'DefaultのJob番号を設定
            '-----------------
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        Public Property DefaultSendJob() As Parameter.CSendJobInf

            Get
                Return (myDefaultSendJob)
            End Get

            Set(ByVal Value As Parameter.CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        '==================================================================================
        '　コンストラクタ
        '==================================================================================
        Public Sub New()
            MyBase.New()

            ' Creating the members here is what lets Copy and Equals call into them directly.
            myDefaultScanJob = New CProgramKey
            myDefaultFaxJob = New CProgramKey
            myDefaultSendJob = New Parameter.CSendJobInf

        End Sub

#End Region

#Region "Copy/Equals"
        '==================================================================================
        '　コピー処理(Copy)
        '==================================================================================
        Public Function Copy() As CDefulatAddressSetting
            Dim copyData As New CDefulatAddressSetting
            With copyData
                ' Each member is copied through its own Copy, so the new setting shares no member
                ' objects with this one.
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            ' Assigning to the function name sets the return value; the function then ends
            ' normally.
            Copy = copyData
        End Function

        '==================================================================================
        '　比較(Equals)
        '==================================================================================
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            Dim targetData As CDefulatAddressSetting
            targetData = objInfo

            With targetData
                ' Members are compared with their own Equals in scan, fax, send order, stopping at
                ' the first mismatch.
                If (myDefaultScanJob.Equals(.DefaultScanJob) = False) Then Return (False)
                If (myDefaultFaxJob.Equals(.DefaultFaxJob) = False) Then Return (False)
                If (myDefaultSendJob.Equals(.DefaultSendJob) = False) Then Return (False)
            End With
            ' Reached only when all three members match; assigning True to the function name is
            ' the return value.
            Equals = True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Unlike the other types here, this one sets an XML type name but no namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr


#Region "  定数の宣言 (Const) "

        ''' <summary> 送信先の種類：Monochrome </summary>
        Public Const Model_Monochrome = "Monochrome"
        ''' <summary> 送信先の種類：Color </summary>
        Public Const Model_Color = "Color"

        ''' <summary> Send Group : Scan(Dacom-Or Network) </summary>
        Public Const SEND_GROUP_SCAN = "Scan"
        ''' <summary> Send Group : Fax </summary>
        Public Const SEND_GROUP_FAX = "Fax"

        ''' <summary> Number Of Digit </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        '==================================================================================
        '　イメージタイプ
        '==================================================================================
        Public Const IMAGE_NOTSET As String = "NotSet"
        ''' <summary>
        ''' ImageType value used both for a new group and after SetDefault.
        ''' </summary>
        Public Const IMAGE_ICON As String = "Icon"
#End Region

#Region "  フィールドの宣言 (Field) "

        ''' <summary>
        ''' GroupAbbrNo is kept as text; DispGroupAbbrNo pads it for display, and the collection's
        ''' ContainsKey matches on it.
        ''' </summary>
        Private myGroupAbbrNo As String = ""
        Private myName As String = ""
        Private mySendGroup As String = ""
        ''' <summary>
        ''' Created up front so Copy, Equals and GetPackageDataRecord can use the list without a
        ''' Nothing check.
        ''' </summary>
        Private myAbbrNoList As New Parameter.CAbbrNoList
        ''' <summary>
        ''' A new group starts as NotRegistered, so IsEntry, IsEdited and IsError all return False
        ''' until the flag changes.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Monochrome is the starting model, and SetDefault restores it.
        ''' </summary>
        Private myModel As String = Model_Monochrome
        ''' <summary>
        ''' Created up front; SetDefault resets this same object in place rather than replacing it.
        ''' </summary>
        Private myReferLicence As New Parameter.CReferLicence

        ''' <summary>
        ''' Starts empty, while SetDefault sets "Public", so a new instance and a reset one differ
        ''' in this field.
        ''' </summary>
        Private myAddressKind As String = ""
        ''' <summary>
        ''' Icon type and icon "1" are the starting values, and SetDefault sets them again.
        ''' </summary>
        Private myImageType As String = IMAGE_ICON
        Private myIconID As String = "1"
#End Region

#Region "  プロパティの宣言 (ReadOnly Property) "
#End Region

#Region "  プロパティの宣言 (WriteOnly Property) "
#End Region

#Region "  プロパティの宣言 (Property) "

        Public Property GroupAbbrNo() As String
            Get
                Return (myGroupAbbrNo)
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property SendGroup() As String
            Get
                Return (mySendGroup)
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' Each element of the list is written as an AbbrNo element inside the AbbrNoList element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
      Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                Return (myAbbrNoList)
            End Get
            Set(ByVal Value As Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>
        ''' The edit state read by IsEntry, IsEdited, IsError and the collection counters.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property Model() As String
            Get
                Return (myModel)
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return (myReferLicence)
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        Public Property AddressKind() As String
            Get
                Return (myAddressKind)
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        Public Property ImageType() As String
            Get
                Return (myImageType)
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        Public Property IconID() As String
            Get
                Return (myIconID)
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property
#End Region

#Region "  コンストラクタ (Constructor / Finalizer) "

        '==================================================================================
        '　コンストラクタ
        '==================================================================================
        Public Sub New()
            MyBase.New()

        End Sub

#End Region

#Region "  Copy / Equals "

        '==================================================================================
        '　コピー処理(Copy)
        '==================================================================================
        Public Function Copy() As CGroupAbbr
            ' Copy carries every field, EditFlag included, and duplicates the list and licence
            ' through their own Copy, so the new group shares neither object.
            Dim copyData As New CGroupAbbr
            With copyData
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy()
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy()
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return (copyData)
        End Function

        '==================================================================================
        '　比較(Equals)
        '==================================================================================
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' The argument is used directly, with no Nothing check before its properties are read.
            Dim targetData As CGroupAbbr
            targetData = objInfo
            With targetData
                ' Every field except EditFlag is compared, so a copy that differs only in edit
                ' state still counts as equal; the first mismatch returns False.
                If (myGroupAbbrNo.Equals(.GroupAbbrNo) = False) Then Return (False)
                If (myName.Equals(.Name) = False) Then Return (False)
                If (mySendGroup.Equals(.SendGroup) = False) Then Return (False)
                If (myAbbrNoList.Equals(.AbbrNoList) = False) Then Return (False)
                If (myModel.Equals(.Model) = False) Then Return (False)
                If (myReferLicence.Equals(.ReferLicence) = False) Then Return (False)
                If (myAddressKind.Equals(.AddressKind) = False) Then Return (False)
                If (myImageType.Equals(.ImageType) = False) Then Return (False)
                If (myIconID.Equals(.IconID) = False) Then Return (False)
            End With
            Return (True)
        End Function

#End Region

#Region " その他のメソッド "

        '==================================================================================
        '　デフォルト設定(SetDefault)
        '==================================================================================
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' _DoInit decides whether the group's identity, its number and edit flag, is cleared
            ' as well; with False only the content is reset, and the group keeps its number and
            ' state.
            If (_DoInit) Then
                myGroupAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            myName = ""
            mySendGroup = ""
            ' A new list replaces the old one, so a list obtained earlier through AbbrNoList keeps
            ' its old contents and is no longer attached to this group.
            myAbbrNoList = New Parameter.CAbbrNoList
            myModel = Model_Monochrome
            ' The licence is reset in place, so anyone holding a reference to it sees the
            ' defaults.
            myReferLicence.SetDefault()
            ' "Public" here differs from the empty field initializer.
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"

        End Sub

        '==================================================================================
        '　表示用一斉登録番号取得(ReadOnly Only)
        '==================================================================================
        <System.Xml.Serialization.XmlIgnore()> _
       Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Only numeric text is padded to LENGTH_NUMBER digits: "7" gives "007" and "42"
                ' gives "042", while "1234" stays "1234" because PadLeft never truncates.
                ' Non-numeric text, including an empty number, shows as an empty string. The
                ' property is excluded from XML output.
                If IsNumeric(myGroupAbbrNo) Then
                    Return (myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c))
                Else
                    Return ("")
                End If
            End Get
        End Property

        '==================================================================================
        '　登録状態かどうか
        '==================================================================================
        Public Function IsEntry() As Boolean
            ' Registered and the pending Appended and Modified states count as entries; Deleted,
            ' the error states and ModifiedFromErr do not. A value outside the listed cases leaves
            ' the Select, and the function then returns False by default.
            Select Case (myEditFlag)
                '追加・変更の場合
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Appended, _
                CEnumDefine.EEditFlag.Registered
                    Return (True)
                Case CEnumDefine.EEditFlag.NotRegistered, _
                    CEnumDefine.EEditFlag.OnError, _
                    CEnumDefine.EEditFlag.OnErrorDuplicate, _
                    CEnumDefine.EEditFlag.Deleted, _
                    CEnumDefine.EEditFlag.ModifiedFromErr
                    Return (False)
            End Select
        End Function

        '==================================================================================
        '　編集データかどうか
        '==================================================================================
        Public Function IsEdited() As Boolean
            ' Edited means a pending change, Modified, Appended or Deleted; ModifiedFromErr is
            ' grouped with the unedited states.
            Select Case (myEditFlag)
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Appended, _
                    CEnumDefine.EEditFlag.Deleted
                    Return (True)
                Case CEnumDefine.EEditFlag.Registered, _
                    CEnumDefine.EEditFlag.NotRegistered, _
                    CEnumDefine.EEditFlag.OnError, _
                    CEnumDefine.EEditFlag.OnErrorDuplicate, _
                    CEnumDefine.EEditFlag.ModifiedFromErr
                    Return (False)
            End Select
        End Function

        '==================================================================================
        '　エラーデータかどうか
        '==================================================================================
        Public Function IsError() As Boolean
            ' Only the two error states return True; ModifiedFromErr is not treated as an error.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                    CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return (True)
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Appended, _
                    CEnumDefine.EEditFlag.Deleted, _
                    CEnumDefine.EEditFlag.Registered, _
                    CEnumDefine.EEditFlag.NotRegistered, _
                    CEnumDefine.EEditFlag.ModifiedFromErr
                    Return (False)
            End Select
        End Function

        '==================================================================================
        '　アドレス帳データ存在チェック
        '==================================================================================
        Public Function IsExist() As Boolean
            ' A group exists when it is an entry or in an error state; Or evaluates both calls,
            ' which only read the flag. NotRegistered, Deleted and ModifiedFromErr yield False.
            Return (IsEntry() Or IsError())
        End Function

        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Maps the SendGroup text to the enum by matching the two constants; any other text,
            ' including the empty default, becomes DoNotCare.
            Select Case mySendGroup

                Case SEND_GROUP_SCAN
                    Return (CEnumDefine.SendGroupType.Scan)

                Case SEND_GROUP_FAX
                    Return (CEnumDefine.SendGroupType.Fax)

                Case Else
                    Return (CEnumDefine.SendGroupType.DoNotCare)

            End Select

        End Function

        Public Function IsSendGroupScan() As Boolean
            ' Thin wrapper over WhatIsMySendGroup, so only the exact "Scan" text yields True.
            If (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            ' Same as IsSendGroupScan for the "Fax" text.
            If (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax) Then
                Return (True)
            Else
                Return (False)
            End If
        End Function

        '==================================================================================
        '　どの送信先の種類かを調べる
        '==================================================================================
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType

            ' Returns Monochrome or Color for the matching constant; any other value matches no
            ' Case, and the function then returns the default value of TargetModelType.
            Select Case myModel

                Case Model_Monochrome
                    Return (CEnumDefine.TargetModelType.Monochrome)

                Case Model_Color
                    Return (CEnumDefine.TargetModelType.Color)

            End Select

        End Function
#End Region

#Region "IPackageData"

#Region "パッケージデータのフィールド"
        ''' <summary>
        ''' Column names shared by every instance. Their order is the column order of the header row
        ''' and must match the order in which GetPackageDataRecord appends values.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
#End Region


        '==================================================================================
        '　サポートするパッケージデータの種類
        '==================================================================================
        Shared Sub New()
            '-----------------
            'パッケージデータのフィールド名を格納
            '-----------------
            m_PackageDataName.Add("GroupNo")
            ' The shared constructor runs once before the class is first used, so the list is
            ' complete by the time GetPackageHeader reads it; GroupNo names the column that holds
            ' GroupAbbrNo.
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("UseReferLicence")
            ' The three licence columns follow Name and SendGroup, in the same order the record
            ' writes them.
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList")

        End Sub

        '==================================================================================
        '　パッケージのヘッダ行を取得する
        '==================================================================================
        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs: the loop adds every name but the last with a trailing
            ' tab, and the last is added bare. This gives GroupNo, Name, SendGroup,
            ' UseReferLicence, ReferGroupNo, ReferPossibleLevel and AbbrNoList separated by single
            ' tabs, with none at the end.
            Dim head As New System.Text.StringBuilder()

            For index As Integer = 0 To (m_PackageDataName.Count - 2)
                head.Append(m_PackageDataName(index) & vbTab)
            Next

            head.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return (head.ToString())

        End Function

        '==================================================================================
        '　データをパッケージとして文字列出力する
        '==================================================================================
        Public Function GetPackageDataRecord() As String
            ' Builds one row that matches the header: six tab-terminated columns, then the
            ' abbreviation numbers as the seventh. The third column always holds the literal text
            ' Send rather than the SendGroup value.
            Dim record As New System.Text.StringBuilder()
            '-----------------
            'グループ番号
            '-----------------
            record.Append(Me.GroupAbbrNo & vbTab)
            '-----------------
            'グループ名称
            '-----------------
            record.Append(Me.Name & vbTab)
            '-----------------
            '送信グループ
            '-----------------
            record.Append("Send" & vbTab)
            '-----------------
            '使用する参照ライセンス
            '-----------------
            record.Append(Me.ReferLicence.UseReferLicence & vbTab)
            '-----------------
            '参照グループ番号
            '-----------------
            record.Append(Me.ReferLicence.ReferGroupNo & vbTab)
            '-----------------
            '参照可能レベル
            '-----------------
            record.Append(Me.ReferLicence.ReferPossibleLevel & vbTab)
            ' Abbreviation numbers share the last column, joined by colons. A list of "1", "5",
            ' "12" gives "1:5:12", a single number appears alone, and an empty list leaves the
            ' column empty because the loop runs from 0 to -2 and the If is skipped.
            Dim number As New System.Text.StringBuilder()
            '-----------------
            '単縮キー番号
            '-----------------
            For index As Integer = 0 To (Me.AbbrNoList.Count - 2)
                number.Append(Me.AbbrNoList(index) & ":")
            Next
            If Me.AbbrNoList.Count > 0 Then
                number.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If
            ' No trailing tab follows the last column, which mirrors the header.
            record.Append(number.ToString())
            Return (record.ToString())
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Typed list of groups with the same list helpers as CAbbrCollection plus a lookup by group
    ''' number; it carries no Serializable attribute and implements no copy-paste interface.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Upper bound on groups, declared for callers; Add and Insert here do not check it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        '==================================================================================
        '　コンストラクタ
        '==================================================================================
        Public Sub New()
            MyBase.new()
        End Sub

        '==================================================================================
        '　プロパティ(Indexer)
        '==================================================================================
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' Casts the stored object back to CGroupAbbr; an index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException.
                Return (CType(List(index), CGroupAbbr))
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property

        '==================================================================================
        '　追加(Add)
        '==================================================================================
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            ' Returns the new item's position, which equals the Count before the call.
            Return (List.Add(value))
        End Function

        '==================================================================================
        '　インデックス取得(IndexOf)
        '==================================================================================
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            ' The list uses Object.Equals, which CGroupAbbr only overloads and never overrides, so
            ' this finds the same instance rather than an equal copy and returns -1 otherwise.
            Return (List.IndexOf(value))
        End Function

        '==================================================================================
        '　挿入(Insert)
        '==================================================================================
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        '==================================================================================
        '　削除(Remove)
        '==================================================================================
        Public Sub Remove(ByVal value As CGroupAbbr)
            ' Removes the first occurrence of this same instance; a copy with equal content is not
            ' removed, and an absent value is ignored.
            List.Remove(value)
        End Sub

        '==================================================================================
        '　存在チェック(Contains)
        '==================================================================================
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            ' Matches by instance, like IndexOf; use ContainsKey to find a group by its number.
            Return (List.Contains(value))
        End Function

        '==================================================================================
        '　コピー処理(Copy)
        '==================================================================================
        Public Function Copy() As CGroupAbbrCollection
            ' Each group is added as its own Copy, so the new collection shares no group, list or
            ' licence objects with this one.
            Dim myObjInfo As New CGroupAbbrCollection
            For intIndex As Integer = 0 To Me.Count - 1
                myObjInfo.Add(Me(intIndex).Copy())
            Next
            Return (myObjInfo)
        End Function

        '==================================================================================
        '　比較(Equals)
        '==================================================================================
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If

            ' Unequal lengths fail fast and keep the indexed loop below within range of the other
            ' collection.
            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If

            For intIndex As Integer = 0 To Me.Count - 1
                ' Compares groups in the same position through the typed Equals, so order matters
                ' and differences only in EditFlag are ignored.
                If (objInfo(intIndex).Equals(Me(intIndex)) = False) Then
                    Return (False)
                End If
            Next

            ' Two empty collections are equal.
            Return (True)
        End Function

        '==================================================================================
        '　登録データ数を取得(GetEntryCount)
        '==================================================================================
        Public Function GetEntryCount() As Integer
            Dim intCount As Integer = 0
            For intIndex As Integer = 0 To Me.Count - 1
                ' Only Registered groups count; Appended and Modified ones are present but not
                ' counted here.
                If (Me(intIndex).EditFlag = CEnumDefine.EEditFlag.Registered) Then
                    intCount += 1
                End If
            Next
            Return (intCount)
        End Function

        '==================================================================================
        '　エラーデータチェック(IsError)
        '==================================================================================
        Public Function IsError() As Boolean
            For intIndex As Integer = 0 To Me.Count - 1
                ' Returns at the first group in OnError or OnErrorDuplicate; an empty collection
                ' yields False.
                If (Me(intIndex).IsError()) Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

        '==================================================================================
        '　編集データ存在チェック(IsEdited)
        '==================================================================================
        Public Function IsEdited() As Boolean
            For intIndex As Integer = 0 To Me.Count - 1
                ' Returns at the first group with a pending Modified, Appended or Deleted change.
                If (Me(intIndex).IsEdited()) Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

        '==================================================================================
        '　一斉登録番号で存在チェック(ContainsKey)
        '==================================================================================
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' A missing target cannot match anything.
            If (target Is Nothing) Then
                Return (False)
            End If

            ' A target with no number never matches, even when the collection holds groups whose
            ' numbers are also empty.
            If (target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("")) Then
                Return (False)
            End If

            For intIndex As Integer = 0 To Me.Count - 1
                ' Matches on GroupAbbrNo text only, with String.Equals (ordinal, case-sensitive),
                ' so a different instance with the same number counts as contained; "7" and "007"
                ' do not match.
                If (target.GroupAbbrNo.Equals(Me(intIndex).GroupAbbrNo)) Then
                    Return (True)
                End If
            Next

            Return (False)
        End Function

    End Class
End Namespace
