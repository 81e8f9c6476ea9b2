' Holds the XML-serializable data for device boxes. CBoxInfo describes one box and nests a
' CCommonBoxInf and a CCreateInf. Three CollectionBase lists hold CBoxInfo items, and
' CSystemBoxConfiguration groups five CSystemBoxConfigurationSetting records. Each non-list class
' fills its fields with non-null defaults in its constructor, and each class has a Copy that
' rebuilds it by calling Copy on its nested parts or items, plus an Equals overload that compares
' field by field and returns False at the first difference. CBoxInfo also classifies its
' edit-state flag through its Is predicates and writes tab-separated package header and record
' lines, whose column order comes from a shared name list filled once in the static constructor.
' CUserBoxList adds lookups by BoxID, owner and TrackID that return copies, and a search for
' unused numeric BoxIDs.
Imports System.Xml.Serialization
Imports System.Text

Namespace Box

    ''' <summary>
    ''' Boxの基本情報
    ''' </summary>
    <XmlTypeAttribute(TypeName:="BoxInfo")> _
    Public Class CBoxInfo
        ''' <summary>ボックスＩＤ</summary>
        Private myBoxID As String
        ''' <summary>名前</summary>
        Private myName As String
        ''' <summary>共通情報</summary>
        Private myComInf As CCommonBoxInf
        ''' <summary>パスワード</summary>
        Private myPassword As String
        ''' <summary>サーチキー</summary>
        Private mySearchKey As String
        ''' <summary>よく使う文書</summary>
        Private myWellUse As String
        ''' <summary>コミュニケーションパスワード</summary>
        Private myCommunicationPassword As String
        ''' <summary>ライフタイム</summary>
        Private myLifeTime As String '"0":無制限, "1":制限あり , "2":対象ユーザー時
        ''' <summary>作成者情報</summary>
        Private myCreateInf As CCreateInf
        ''' <summary>有効パスワード</summary>
        Private myValidPassword As String
        ''' <summary>蓄積可能枚数(最大)</summary>
        Private myNumberOfFile As String
        ''' <summary>登録サーバー</summary>
        Private myServerName As String
        ''' <summary>TrackID</summary>
        Private myTrackID As String
        ''' <summary>編集状況</summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        ''' <summary>
        ''' Backing text for the auto-conversion switch, kept as the string that is serialized;
        ''' IsGenFormatAutoCnv reads and writes this same field as a Boolean.
        ''' </summary>
        Private myGenFormatAutoCnv As String

        ''' <summary>
        ''' 設定ツールのユーザー登録順　用パッケージデータヘッダー情報
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Only this exact, case-sensitive text reads as True in IsGenFormatAutoCnv, so any other
        ''' value, including "on" or "ON", counts as off.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Written by the constructor, by the IsGenFormatAutoCnv setter for False, and by its
        ''' getter when the field is found empty.
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>ボックスＩＤ</summary>
        ''' <returns>ボックスＩＤ</returns>
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal Value As String)
                myBoxID = Value
            End Set
        End Property
        ''' <summary>名前</summary>
        ''' <returns>名前</returns>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>共通情報</summary>
        ''' <returns>共通情報のインスタンス</returns>
        Public Property ComInf() As CCommonBoxInf
            Get
                Return myComInf
            End Get
            Set(ByVal Value As CCommonBoxInf)
                myComInf = Value
            End Set
        End Property
        ''' <summary>パスワード</summary>
        ''' <returns>パスワード</returns>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>サーチキー</summary>
        ''' <returns>サーチキー</returns>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        ''' <summary>よく使う文書</summary>
        ''' <returns>よく使う文書</returns>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>コミュニケーションパスワード</summary>
        ''' <returns>コミュニケーションパスワード</returns>
        Public Property CommunicationPassword() As String
            Get
                Return myCommunicationPassword
            End Get
            Set(ByVal Value As String)
                myCommunicationPassword = Value
            End Set
        End Property
        ''' <summary>ライフタイム</summary>
        ''' <returns>ライフタイム</returns>
        Public Property LifeTime() As String
            Get
                Return myLifeTime
            End Get
            Set(ByVal Value As String)
                myLifeTime = Value
            End Set
        End Property
        ''' <summary>作成者情報</summary>
        ''' <returns>作成者情報のインスタンス</returns>
        Public Property CreateInf() As CCreateInf
            Get
                Return myCreateInf
            End Get
            Set(ByVal Value As CCreateInf)
                myCreateInf = Value
            End Set
        End Property
        ''' <summary>有効パスワード</summary>
        ''' <returns>有効パスワード</returns>
        Public Property ValidPassword() As String
            Get
                Return myValidPassword
            End Get
            Set(ByVal Value As String)
                myValidPassword = Value
            End Set
        End Property

        ''' <summary>蓄積可能枚数(最大)</summary>
        ''' <returns>蓄積可能枚数(最大)</returns>
        Public Property NumberOfFile() As String
            Get
                Return myNumberOfFile
            End Get
            Set(ByVal Value As String)
                myNumberOfFile = value
            End Set
        End Property

        ''' <summary>登録サーバー</summary>
        ''' <returns>登録サーバー</returns>
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = value
            End Set
        End Property

        ''' <summary>TrackID</summary>
        ''' <returns>TrackID</returns>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

        ''' <summary>編集状況</summary>
        ''' <returns>編集状況</returns>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' String view used for XML serialization; the IsGenFormatAutoCnv Boolean view is marked
        ''' XmlIgnore, so this property alone carries the value in the serialized data.
        ''' </summary>
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every string field starts non-null because Equals calls String.Equals on this
            ' instance's fields, which throws NullReferenceException if a field is Nothing; a
            ' setter that assigns Nothing reopens that case.
            myBoxID = ""
            ' The nested objects are created here so Copy and Equals can call ComInf.Copy and
            ' CreateInf.Copy without null checks.
            myComInf = New CCommonBoxInf
            myPassword = ""
            ' SearchKey and WellUse are strings, so "Other" and the text "False" are the literal
            ' values serialized and compared, not enum or Boolean values.
            mySearchKey = "Other"
            myWellUse = "False"
            myCommunicationPassword = ""
            myLifeTime = "0"
            myCreateInf = New CCreateInf
            myValidPassword = ""
            ' NumberOfFile stays text; an empty string means no count has been set.
            myNumberOfFile = ""
            myServerName = ""
            myTrackID = ""
            myName = ""
            ' A new box starts as NotRegistered, which is not among the cases accepted by IsEntry,
            ' IsEdited, IsError or IsDeleted, so IsExist returns False until the flag is changed.
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

            ' The off text is stored explicitly so a freshly built box serializes "Off" rather
            ' than an empty value.
            myGenFormatAutoCnv = COMMON_OFF
        End Sub
        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CBoxInfo
            ' The fresh instance supplies constructor defaults for any field not assigned below;
            ' strings are immutable, so they can be shared with the source.
            Dim copyData As New CBoxInfo

            With copyData
                .BoxID = BoxID
                .Name = Name
                ' ComInf and CreateInf are replaced by their own Copy results, so changes to the
                ' copy's nested objects do not reach the source; this throws if either was set to
                ' Nothing.
                .ComInf = ComInf.Copy
                .Password = Password
                .SearchKey = SearchKey
                .WellUse = WellUse
                .CommunicationPassword = CommunicationPassword
                .LifeTime = LifeTime
                .CreateInf = CreateInf.Copy
                .ValidPassword = ValidPassword
                .NumberOfFile = NumberOfFile
                .ServerName = ServerName
                .TrackID = TrackID
                .GenFormatAutoCnv = GenFormatAutoCnv
            End With

            Return copyData
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:一致 , False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CBoxInfo) As Boolean
            ' Comparison is ordinal and case-sensitive through String.Equals, and runs in
            ' declaration order, returning at the first mismatch. objInfo must not be Nothing.
            ' EditFlag is not compared, so boxes that differ only in edit state are equal. This is
            ' an Overloads method, not an override of Object.Equals, so CollectionBase lookups
            ' such as Contains, IndexOf and Remove still match by reference.
            With objInfo

                ' A Nothing field on objInfo yields False here, but a Nothing field on this
                ' instance throws instead.
                If BoxID.Equals(.BoxID) = False Then Return False

                If Name.Equals(.Name) = False Then Return False

                ' The argument is typed CCommonBoxInf, so this binds to that class's
                ' field-by-field overload rather than reference equality.
                If ComInf.Equals(.ComInf) = False Then Return False

                If Password.Equals(.Password) = False Then Return False

                If SearchKey.Equals(.SearchKey) = False Then Return False

                If WellUse.Equals(.WellUse) = False Then Return False

                If CommunicationPassword.Equals(.CommunicationPassword) = False Then Return False

                If LifeTime.Equals(.LifeTime) = False Then Return False

                ' Binds to CCreateInf's overload, which compares user name, creator name and
                ' creation time.
                If CreateInf.Equals(.CreateInf) = False Then Return False

                If ValidPassword.Equals(.ValidPassword) = False Then Return False

                If NumberOfFile.Equals(.NumberOfFile) = False Then Return False

                If ServerName.Equals(.ServerName) = False Then Return False

                If TrackID.Equals(.TrackID) = False Then Return False

                If GenFormatAutoCnv.Equals(.GenFormatAutoCnv) = False Then Return False

            End With
            ' Reached only when all fourteen compared fields matched.
            Return True

        End Function

        ' 追加：設定ツール用パッケージ版専用に 2009.12.09
#Region "設定ツールのユーザー登録順　用パッケージ版専用"
        ''' <summary>
        ''' static コンストラクタ(デフォルト設定)
        ''' </summary>
        Shared Sub New()
            ' The shared constructor runs once, before the first instance or shared member is
            ' used. The order of these ten names is the column order of GetPackageHeader and must
            ' line up with the order of fields written by GetPackageDataRecord.
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            m_PackageDataName.Add("BoxInfoBoxID")
            m_PackageDataName.Add("BoxOwnerUserName")
            m_PackageDataName.Add("BoxOwnerServerIndex")
            m_PackageDataName.Add("BoxOwnerDirectServerName")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("BoxInfoBoxName")
            m_PackageDataName.Add("BoxInfoBoxPassword")
            m_PackageDataName.Add("BoxInfoSearchKey")
            m_PackageDataName.Add("BoxInfoLifeTime")
            m_PackageDataName.Add("BoxInfoLifeTimeMinute")
        End Sub

        ''' <summary>
        ''' パッケージデータヘッダー情報を取得する
        ''' </summary>
        ''' <returns>ヘッダー情報(文字列)</returns>
        Public Shared Function GetPackageHeader() As String

            ' Joins the names with tabs and adds no trailing tab. For names A, B, C, the loop runs
            ' for i = 0 and 1 and appends "A\t" and "B\t"; the last step then appends "C", giving
            ' "A\tB\tC". With the ten names here the result holds nine tabs.
            Dim headerData As New StringBuilder

            ' The loop stops at Count - 2 so the last name can be added without a separator. This
            ' relies on the list never being empty, which the shared constructor ensures; with
            ' zero names the index Count - 1 would be -1 and Item would throw.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                headerData.Append(m_PackageDataName.Item(i) + vbTab)
            Next

            headerData.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return headerData.ToString()

        End Function

        ''' <summary>
        ''' パッケージデータレコード情報を取得する
        ''' </summary>
        ''' <returns>データ情報(文字列)</returns>
        Public Function GetPackageDataRecord() As String
            ' Builds one tab-terminated field per header column, in the same order as the names
            ' added in the shared constructor.
            Dim dataRecord As New StringBuilder
            With Me

                dataRecord.Append(.BoxID + vbTab)
                ' The BoxOwnerUserName column comes from the creator's user name; this throws if
                ' CreateInf has been set to Nothing.
                dataRecord.Append(.CreateInf.UserName + vbTab)
                ' The BoxOwnerServerIndex and BoxOwnerDirectServerName columns are written empty.
                dataRecord.Append(vbTab)
                dataRecord.Append(vbTab)
                ' The CreateConditionAuto column is always Boolean.TrueString ("True"), whatever
                ' the box holds.
                dataRecord.Append(Boolean.TrueString + vbTab)
                dataRecord.Append(.Name + vbTab)
                dataRecord.Append(.Password + vbTab)
                dataRecord.Append(.SearchKey + vbTab)
                ' The BoxInfoLifeTime and BoxInfoLifeTimeMinute columns are written empty; the
                ' LifeTime field is not used in the record.
                dataRecord.Append(vbTab)
                dataRecord.Append(vbTab)

                Return dataRecord.ToString()

            End With
        End Function

#End Region

#Region "共通関数"

        ''' <summary>
        ''' 本機に登録できる情報かどうか
        ''' </summary>
        ''' <returns>True:登録できる , False:登録できない</returns>
        Public Function IsEntry() As Boolean
            ' True for a box that is registered or carries a Modified, Appended or Deleted mark;
            ' the two error states are excluded and are covered by IsError instead.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集中の状態かどうか
        ''' </summary>
        ''' <returns>True:編集中 ,  False:編集中ではない</returns>
        Public Function IsEdited() As Boolean
            ' Same as IsEntry without Registered, so a box that is only registered reports False
            ' here.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, _
                     Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 実機にconfilictで登録できなかった状態かどうか
        ''' </summary>
        ''' <returns>True:conflict ,  False:登録成功</returns>
        Public Function IsError() As Boolean
            ' Covers both the plain error state and the duplicate error state.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' 本機に存在するかどうか
        ''' </summary>
        ''' <returns>True:存在する , False:存在しない</returns>
        Public Function IsExist() As Boolean
            ' Union of IsEntry and IsError. The non-short-circuit Or evaluates both calls, which
            ' is harmless because neither has side effects. Only NotRegistered and any flag value
            ' outside these six cases give False.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 削除かどうか
        ''' </summary>
        Public Function IsDeleted() As Boolean
            ' A Deleted box also reports True from IsEntry, IsEdited and IsExist, so callers that
            ' must skip deleted boxes have to check this predicate separately.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of serialization, so the value is stored once, as
        ''' the On/Off text of GenFormatAutoCnv.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty field is rewritten to "Off", so
                ' after a read GenFormatAutoCnv returns "Off" instead of "".
                If String.IsNullOrEmpty(myGenFormatAutoCnv) Then
                    myGenFormatAutoCnv = COMMON_OFF
                End If
                ' Ordinal, case-sensitive match against "On"; every other text, including
                ' lower-case "on", returns False.
                If myGenFormatAutoCnv.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so values set through this property
                ' always round-trip exactly.
                If value Then
                    myGenFormatAutoCnv = COMMON_ON
                Else
                    myGenFormatAutoCnv = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
    ''' <summary>
    ''' 掲示板ボックスのリスト
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' インデックス指定でアイテム取得する
        ''' </summary>
        ''' <param name="index">[in] インデックス</param>
        ''' <returns>指定した位置のインスタンス</returns>
        Default Public Property [Item](ByVal index As Integer) As CBoxInfo
            Get
                ' CollectionBase throws ArgumentOutOfRangeException when index is outside 0 to
                ' Count - 1; the cast succeeds because only the typed Add, Insert and Item setter
                ' put items in.
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                ' Replacing an item goes through CollectionBase validation, which rejects Nothing.
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' アイテム追加する
        ''' </summary>
        ''' <param name="value">[in] 追加するインスタンス</param>
        ''' <returns>リストのインデックス番号</returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the zero-based position of the new item, which is the previous Count.
            ' CollectionBase rejects Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したアイテムのインデックス位置を返す
        ''' </summary>
        ''' <param name="value">[in] 検索するインスタンス</param>
        ''' <returns>指定したアイテムのインデックス位置</returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' CBoxInfo does not override Object.Equals, so this finds only the same reference; an
            ' equal-valued copy gives -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定したインデックスの位置にアイテムを挿入する
        ''' </summary>
        ''' <param name="index">[in] インデックス</param>
        ''' <param name="value">[in] 挿入するインスタンス</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            ' Index may equal Count to append; larger or negative values throw
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定したアイテムを削除する
        ''' </summary>
        ''' <param name="value">[in] 削除するアイテム</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Removes the first item that is the same reference; CollectionBase throws
            ' ArgumentException when no item matches, so passing a copy fails.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定したアイテムが存在することを検索する
        ''' </summary>
        ''' <param name="value">[in] 検索するアイテム</param>
        ''' <returns>True:存在する , False:存在しない</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            ' Reference match only, so a value-equal copy from Copy or ItemByBoxId returns False.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CBulletinBoardBoxList
            ' Each item is replaced by its own Copy, so the new list shares no CBoxInfo objects
            ' with this one; an empty list gives an empty copy.
            Dim info As New CBulletinBoardBoxList

            For i As Integer = 0 To Me.Count - 1
                info.Add(Me.Item(i).Copy)
            Next
            Return info
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:一致 ,  False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            ' Nothing or a different Count returns False at once. Items are then compared by
            ' position with CBoxInfo's field-by-field overload, so the same boxes in a different
            ' order are unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
    ''' <summary>
    ''' 共通情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.Box")> _
    Public Class CCommonBoxInf
        ''' <summary>名前</summary>
        Private myBoxName As String
        ''' <summary>ボックス属性</summary>
        Private myBoxAttribute As CBoxAttribute

        ''' <summary>名前</summary>
        ''' <returns>名前</returns>
        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property
        ''' <summary>ボックス属性</summary>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' The name starts empty rather than Nothing because Equals calls BoxName.Equals on
            ' this instance.
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CCommonBoxInf
            Dim copyData As New CCommonBoxInf

            With copyData
                .BoxName = BoxName
                ' The attribute is rebuilt through its own Copy, so the copy does not share that
                ' object with the source; this throws if BoxAttribute was set to Nothing.
                .BoxAttribute = BoxAttribute.Copy
            End With

            Return copyData
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:一致 , False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            With objInfo

                ' objInfo must not be Nothing; the name is compared first, and the attribute only
                ' when the names match.
                If BoxName.Equals(.BoxName) = False Then Return False
                If BoxAttribute.Equals(.BoxAttribute) = False Then Return False

            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' 作成者情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.Box")> _
    Public Class CCreateInf
        ''' <summary>ユーザー名</summary>
        Private myUserName As String
        ''' <summary>作成者名</summary>
        Private myCreatorName As String
        ''' <summary>作成日時</summary>
        Private myTime As Common.CCommonTime

        ''' <summary>ユーザー名</summary>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        ''' <summary>作成者名</summary>
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property
        ''' <summary>作成日時</summary>
        Public Property Time() As Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As Common.CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myUserName = ""
            myCreatorName = ""
            ' A new time object is created so Copy and Equals can call into Time without a null
            ' check.
            myTime = New Common.CCommonTime
        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CCreateInf
            Dim copyData As New CCreateInf

            With copyData
                .UserName = UserName
                .CreatorName = CreatorName
                ' Time is replaced by its own Copy; the two strings are immutable and can be
                ' shared.
                .Time = Time.Copy
            End With

            Return copyData
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較されるインスタンス</param>
        ''' <returns>True:一致 , False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            With objInfo

                ' Case-sensitive comparison of user name, then creator name, then time, stopping
                ' at the first mismatch.
                If UserName.Equals(.UserName) = False Then Return False
                If CreatorName.Equals(.CreatorName) = False Then Return False
                If Time.Equals(.Time) = False Then Return False

            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' 転送ボックスリスト
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' インデックス指定でアイテム取得する
        ''' </summary>
        ''' <param name="index">[in] インデックス</param>
        ''' <returns>指定した位置のインスタンス</returns>
        Default Public Property [Item](ByVal index As Integer) As CBoxInfo
            Get
                ' Behaves like CBulletinBoardBoxList's indexer: an out-of-range index throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' アイテム追加する
        ''' </summary>
        ''' <param name="value">[in] 追加するインスタンス</param>
        ''' <returns>リストのインデックス番号</returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the new item's zero-based position; Nothing is rejected by CollectionBase.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したアイテムのインデックス位置を返す
        ''' </summary>
        ''' <param name="value">[in] 検索するインスタンス</param>
        ''' <returns>指定したアイテムのインデックス位置</returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Reference match only, because CBoxInfo's Equals is an overload and not an override.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定したインデックスの位置にアイテムを挿入する
        ''' </summary>
        ''' <param name="index">[in] インデックス</param>
        ''' <param name="value">[in] 挿入するインスタンス</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定したアイテムを削除する
        ''' </summary>
        ''' <param name="value">[in] 削除するアイテム</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Throws ArgumentException when the given reference is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定したアイテムが存在することを検索する
        ''' </summary>
        ''' <param name="value">[in] 検索するアイテム</param>
        ''' <returns>True:存在する , False:存在しない</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CRelayBoxList
            ' Each relay box is copied through CBoxInfo.Copy, so the result holds no shared items.
            Dim info As New CRelayBoxList

            For i As Integer = 0 To Me.Count - 1
                info.Add(Me.Item(i).Copy)
            Next
            Return info
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:一致 ,  False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            ' Order-sensitive, item-by-item comparison after the Nothing and Count checks.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
    ''' <summary>
    ''' システムボックスの設定情報
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>リバイバル設定</summary>
        Private myRevival As CSystemBoxConfigurationSetting
        ''' <summary>ポーリング送信設定</summary>
        Private myPollingSend As CSystemBoxConfigurationSetting
        ''' <summary>通信管理レポート連続印刷設定</summary>
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        ''' <summary>シークレット文書機能設定</summary>
        Private mySecretDocument As CSystemBoxConfigurationSetting
        ''' <summary>校読のためのメモリー受信機能設定</summary>
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting

        ''' <summary>リバイバル設定</summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property
        ''' <summary>ポーリング送信設定</summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property
        ''' <summary>通信管理レポート連続印刷設定</summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property
        ''' <summary>シークレット文書機能設定</summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property
        ''' <summary>校読のためのメモリー受信機能設定</summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All five settings are created up front, so Copy and Equals can call into each one
            ' without null checks.
            myRevival = New CSystemBoxConfigurationSetting
            myPollingSend = New CSystemBoxConfigurationSetting
            myConfirmationPrint = New CSystemBoxConfigurationSetting
            mySecretDocument = New CSystemBoxConfigurationSetting
            myForceMemoryReceive = New CSystemBoxConfigurationSetting
        End Sub
        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CSystemBoxConfiguration
            Dim copyData As New CSystemBoxConfiguration

            With copyData
                ' Each setting is rebuilt through its own Copy, giving five new setting objects.
                .Revival = Revival.Copy
                .PollingSend = PollingSend.Copy
                .ConfirmationPrint = ConfirmationPrint.Copy
                .SecretDocument = SecretDocument.Copy
                .ForceMemoryReceive = ForceMemoryReceive.Copy
            End With

            Return copyData
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:一致 ,  False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            With objInfo

                ' objInfo must not be Nothing; settings are compared in declaration order and the
                ' first difference returns False.
                If Revival.Equals(.Revival) = False Then Return False
                If PollingSend.Equals(.PollingSend) = False Then Return False
                If ConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return False
                If SecretDocument.Equals(.SecretDocument) = False Then Return False
                If ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return False

            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' システムボックスの個別設定
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>システムボックスの使用有無</summary>
        Private myEnable As String
        ''' <summary>蓄積文書数</summary>
        Private myNumberOfDocument As String
        ''' <summary>蓄積文書数(最大)</summary>
        Private myMaxNumberOfDocument As String

        ''' <summary>システムボックスの使用有無</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>蓄積文書数</summary>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property
        ''' <summary>蓄積文書数(最大)</summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' All three values are text and start empty, which Equals can compare without
            ' throwing.
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim copyData As New CSystemBoxConfigurationSetting

            With copyData
                ' Only strings are copied, and strings are immutable, so sharing them with the
                ' source is enough.
                .Enable = Enable
                .NumberOfDocument = NumberOfDocument
                .MaxNumberOfDocument = MaxNumberOfDocument
            End With

            Return copyData
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:一致 ,  False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo

                ' Ordinal, case-sensitive comparison of the three texts; a Nothing field on this
                ' instance throws, while one on objInfo yields False.
                If Enable.Equals(.Enable) = False Then Return False
                If NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
                If MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False

            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' ユーザー作成ボックスのリスト
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' インデックス指定でアイテム取得する
        ''' </summary>
        ''' <param name="index">[in] インデックス</param>
        ''' <value>指定した位置のインスタンス</value>
        Default Public Property [Item](ByVal index As Integer) As CBoxInfo
            Get
                ' An out-of-range index throws ArgumentOutOfRangeException from CollectionBase.
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' アイテムを追加する
        ''' </summary>
        ''' <param name="value">[in] 追加するインスタンス</param>
        ''' <returns>リストのインデックス番号</returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the new item's position; Nothing is rejected with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したアイテムのインデックス位置を返す
        ''' </summary>
        ''' <param name="value">[in] 検索するインスタンス</param>
        ''' <returns>指定したアイテムのインデックス位置</returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Finds the same reference only; copies returned by the ItemBy lookups are never found
            ' here.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定したインデックス位置にアイテムを挿入する
        ''' </summary>
        ''' <param name="index">[in]  インデックス</param>
        ''' <param name="value">[in] 挿入するインスタンス</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定したアイテムを削除する
        ''' </summary>
        ''' <param name="value">[in] 削除するアイテム</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Throws ArgumentException unless the exact instance is in the list, so a copy from
            ' ItemByBoxId cannot be removed this way.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定したアイテムが存在することを検索する
        ''' </summary>
        ''' <param name="value">[in] 検索するアイテム</param>
        ''' <returns>True:存在する , F:存在しない場合</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたインスタンス</returns>
        Public Function Copy() As CUserBoxList
            ' Deep enough that editing a box in the copy leaves this list's boxes unchanged.
            Dim info As New CUserBoxList

            For i As Integer = 0 To Me.Count - 1
                info.Add(Me.Item(i).Copy)
            Next
            Return info
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>True:一致 , False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' Position-by-position comparison after the Nothing and Count checks, so the order of
            ' boxes matters.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 空いているBoxIDを取得する
        ''' </summary>
        ''' <param name="MaxCount">検索枚数</param>
        ''' <param name="BulletinBoardBoxIDList">登録済みBoxIDList</param>
        ''' <returns>空BoxIDのArrayList</returns>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' Collects the IDs already used in this list as boxed Long values; Convert.ToInt64
            ' throws FormatException for a BoxID that is not a decimal integer, such as the
            ' constructor's default "".
            Dim lUseBoxIDs As New ArrayList
            For i As Integer = 0 To Me.Count - 1
                lUseBoxIDs.Add(Convert.ToInt64(Me(i).BoxID))
            Next

            Dim lResult As New ArrayList
            ' Candidates run from 1 to 10000 as Long, so the Contains checks compare boxed Long
            ' against boxed Long.
            For i As Long = 1 To 10000
                ' ArrayList.Contains compares through Equals, which does not match across numeric
                ' types or strings, so BulletinBoardBoxIDList must hold Long values; Integer or
                ' string IDs there are never treated as used.
                If lUseBoxIDs.Contains(i) = False AndAlso _
                   BulletinBoardBoxIDList.Contains(i) = False Then
                    lResult.Add(i)
                    ' The limit is checked only after adding, so a MaxCount of zero or less still
                    ' returns one free ID. Example: this list uses "1" and "3", the bulletin list
                    ' holds 2L, and MaxCount is 2; then 1 to 3 are skipped, 4 and 5 are added, and
                    ' the loop exits.
                    If lResult.Count >= MaxCount Then
                        Exit For
                    End If
                End If
            Next
            ' Returns fewer than MaxCount IDs, possibly none, when 10000 is reached first.
            Return lResult
        End Function


        ''' <summary>
        ''' BoxIDから検索し,一致があれば返す
        ''' </summary>
        ''' <param name="boxID">[in] BoxID</param>
        ''' <returns>該当const.CBoxInfo</returns>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" never name a box here and return Nothing without scanning.
            If boxID Is Nothing OrElse _
               "".Equals(boxID) OrElse _
               "0".Equals(boxID) Then
                Return Nothing
            End If

            ' Scans in list order with a case-sensitive match, so only the first box with this ID
            ' is found.
            For Each boxInfo As CBoxInfo In Me.List
                If boxID.Equals(boxInfo.BoxID) Then
                    ' Returns a copy, so changes to the result do not reach the stored box; use
                    ' IndexOf with the original reference to edit in place.
                    Return boxInfo.Copy
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' OwnerユーザーNameと一致があればCUserBoxListで返す
        ''' </summary>
        ''' <param name="ownerUserName">[in] OwnerユーザーName</param>
        ''' <returns>該当CUserBoxList</returns>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' Nothing, "" and "0" return Nothing, while a valid name with no matches returns an
            ' empty list, so callers must handle both results.
            If ownerUserName Is Nothing OrElse _
               "".Equals(ownerUserName) OrElse _
               "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            Dim userBoxList As New CUserBoxList
            For Each boxInfo As CBoxInfo In Me.List
                ' Matches the creator's user name exactly and case-sensitively; each hit is added
                ' as a copy in list order.
                If ownerUserName.Equals(boxInfo.CreateInf.UserName) Then
                    userBoxList.Add(boxInfo.Copy)
                End If
            Next
            Return userBoxList
        End Function

        ''' <summary>
        ''' TrackIDと一致があればCUserBoxListで返す
        ''' </summary>
        ''' <param name="trackID">[in] TrackID</param>
        ''' <returns>該当CUserBoxList</returns>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Nothing, "" and "0" return Nothing rather than an empty list.
            If trackID Is Nothing OrElse _
               "".Equals(trackID) OrElse _
               "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim userBoxList As New CUserBoxList
            For Each boxInfo As CBoxInfo In Me.List
                ' Case-sensitive match on TrackID; every matching box is copied into the result in
                ' list order.
                If trackID.Equals(boxInfo.TrackID) Then
                    userBoxList.Add(boxInfo.Copy)
                End If
            Next
            Return userBoxList
        End Function


        ''' <summary>
        ''' 編集中の状態が含まれるかどうか
        ''' </summary>
        ''' <returns>True:編集中が含まれる ,  False:編集中が含まれない</returns>
        Public Function IsEdited() As Boolean
            ' Stops at the first box whose flag is Modified, Appended or Deleted; an empty list
            ' returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).IsEdited = True Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' エラーの状態が含まれるかどうか
        ''' </summary>
        ''' <returns>True:エラーが含まれる ,  False:エラーが含まれない</returns>
        Public Function IsError() As Boolean
            ' Stops at the first box in either error state; an empty list returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).IsError = True Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Class
End Namespace
