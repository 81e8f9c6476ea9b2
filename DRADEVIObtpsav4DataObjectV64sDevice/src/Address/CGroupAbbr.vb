' Holds one address group record (number, name, reading, language, index key, frequent-use flag,
' send type, member address numbers, reference rights and display settings) with an edit-state
' flag, plus a typed list of such records. Copy and Equals work field by field, and the nested
' number list and rights object go through their own Copy and Equals. The collection's Copy,
' Equals and status checks loop over its items and reuse the per-item methods. The edit flag
' drives IsEntry, IsEdited, IsError and IsExist. A shared column list, built once by the static
' constructor, gives the tab-separated header, and GetPackageDataRecord writes one row whose
' columns must stay in that order.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace Address
#Region "CGroupAbbr"
    ''' <summary>
    ''' アドレスグループクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

#Region " Memeber Variable "
        ''' <summary>
        ''' Text values stored in Model; WhatIsMyTargetModel maps exactly these two strings,
        ''' case-sensitively, to the target model enum.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        ''' <summary>
        ''' Text values of SendGroup recognised by WhatIsMySendGroup; any other text, including
        ''' empty, maps to DoNotCare.
        ''' </summary>
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Minimum width of DispGroupAbbrNo; shorter numeric numbers are left-padded with zeros,
        ''' and longer ones are left as they are.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' Values for ImageType; new objects and SetDefault both start at IMAGE_ICON.
        ''' </summary>
        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        ''' <summary>
        ''' Text stored in WellUse; IsWellUse treats only the exact text On as true and writes one
        ''' of these two values.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Values for Language; Language_Other is the default used by the field initializer and by
        ''' SetDefault.
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"
#End Region

#Region " Prpperty "

        ''' <summary>
        ''' グループ番号
        ''' </summary>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property
        ''' <summary>
        ''' Key of the group; it starts empty, which DispGroupAbbrNo shows as empty and which
        ''' ContainsKey never matches.
        ''' </summary>
        Private myGroupAbbrNo As String = ""

        ''' <summary>
        ''' 名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Private myName As String = ""

        ''' <summary>
        ''' ふりがな
        ''' </summary>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property
        Private myFurigana As String = String.Empty

        ''' <summary>
        ''' 文字コード
        ''' </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        Private myLanguage As String = Language_Other

        ''' <summary>
        ''' 索引
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        Private mySearchKey As String = ""


        ''' <summary>
        ''' よく使うアドレス
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>
        ''' Kept as text for serialization; IsWellUse reads and writes it as a Boolean and turns an
        ''' empty value into Off.
        ''' </summary>
        Private myWellUse As String = COMMON_OFF

        ''' <summary>
        ''' 送信種別
        ''' </summary>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property
        ''' <summary>
        ''' Empty by default, which WhatIsMySendGroup reports as DoNotCare.
        ''' </summary>
        Private mySendGroup As String = ""

        ''' <summary>
        ''' グループに所属するアドレス帳番号リスト
        ''' </summary>
        <Xml.Serialization.XmlArrayItemAttribute("AbbrNo")> _
        Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property
        ''' <summary>
        ''' Created with the object, so AbbrNoList is not Nothing unless a caller assigns Nothing;
        ''' SetDefault replaces it with a new instance.
        ''' </summary>
        Private myAbbrNoList As New Parameter.CAbbrNoList

        ''' <summary>
        ''' 編集状態
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as NotRegistered, for which IsEntry, IsEdited and IsError all return False.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

        ''' <summary>
        ''' 対象機器
        ''' </summary>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property
        Private myModel As String = Model_Monochrome


        ''' <summary>
        ''' 参照権限
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property
        ''' <summary>
        ''' Created with the object; SetDefault resets this same instance rather than replacing it.
        ''' </summary>
        Private myReferLicence As New Parameter.CReferLicence


        ''' <summary>
        ''' アドレス帳種別
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty, but SetDefault sets it to Public, so a reset object differs here from a
        ''' freshly built one; GetPackageDataRecord writes Public whatever this holds.
        ''' </summary>
        Private myAddressKind As String = ""

        ''' <summary>
        ''' アドレス帳表示形式
        ''' </summary>
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property
        Private myImageType As String = IMAGE_ICON


        ''' <summary>
        ''' アイコンID
        ''' </summary>
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property
        ''' <summary>
        ''' Icon identifier kept as text; SetDefault restores the same value.
        ''' </summary>
        Private myIconID As String = "1"

#End Region

#Region "method"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 現在オブジェクトをコピー
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            ' The new object starts with its own initial values. Each field that Equals compares,
            ' plus EditFlag, is then copied over.
            Dim obj As New CGroupAbbr

            With obj
                .GroupAbbrNo = GroupAbbrNo
                .Name = Name
                .Furigana = Furigana
                .Language = Language
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EditFlag = EditFlag
                .SendGroup = SendGroup
                ' The number list and the rights object go through their own Copy instead of being
                ' assigned directly, so the copy is not handed the same instances.
                .AbbrNoList = AbbrNoList.Copy
                .Model = Model
                .ReferLicence = ReferLicence.Copy
                .AddressKind = AddressKind
                .ImageType = ImageType
                .IconID = IconID
            End With

            Return obj
        End Function

        ''' <summary>
        ''' 同じオブジェクトの時にTrueを返却する
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' Fields are compared one at a time and the first difference returns False. String
            ' fields use ordinal, case-sensitive Equals, and the nested list and rights object use
            ' their own Equals. EditFlag is copied by Copy but is not compared here, so two groups
            ' that differ only in edit state count as equal.
            With objInfo
                'グループ番号
                If Not GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
                '名称
                If Not Name.Equals(.Name) Then Return False
                'ふりがな
                If Not Furigana.Equals(.Furigana) Then Return False
                '文字コード
                If Not Language.Equals(.Language) Then Return False
                '索引
                If Not SearchKey.Equals(.SearchKey) Then Return False
                'よく使うアドレス
                If Not WellUse.Equals(.WellUse) Then Return False
                '送信種別
                If Not SendGroup.Equals(.SendGroup) Then Return False
                'グループに所属するアドレス帳番号リスト
                If Not AbbrNoList.Equals(.AbbrNoList) Then Return False
                '対象機器
                If Not Model.Equals(.Model) Then Return False
                '参照権限
                If Not ReferLicence.Equals(.ReferLicence) Then Return False
                'アドレス帳種別
                If Not AddressKind.Equals(.AddressKind) Then Return False
                'アドレス帳表示形式
                If Not ImageType.Equals(.ImageType) Then Return False
                'アイコンID
                If Not IconID.Equals(.IconID) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="_DoInit">登録状態が 未登録 の項目も初期化するか否か</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With True the object becomes a blank, unregistered item. With False the number and
            ' edit flag are kept, so the same slot loses its content but keeps its key and state.
            If _DoInit Then
                myGroupAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            ' A new list is created instead of clearing the old one, so a caller still holding the
            ' previous AbbrNoList keeps its items.
            myAbbrNoList = New Parameter.CAbbrNoList()
            myModel = Model_Monochrome
            ' Reset in place, so any other holder of this rights object sees the reset values.
            myReferLicence.SetDefault()
            ' Unlike the field initializer, which leaves this empty.
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' 可読用グループ番号
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' IsNumeric rejects empty and non-number text, so those display as empty. For
                ' example, 7 becomes 007 and 12 becomes 012, while 1234 stays 1234 because PadLeft
                ' never truncates.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, Convert.ToChar("0"))
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' エントリ済みか否か
        ''' </summary>
        ''' <seealso cref="CEnumDefine.EEditFlag"></seealso>
        Public Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as entries; Deleted and the two error flags
            ' do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Registered, _
                    CEnumDefine.EEditFlag.Appended
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集中の項目が存在するか否か
        ''' </summary>
        ''' <seealso cref="CEnumDefine.EEditFlag"></seealso>
        Public Function IsEdited() As Boolean
            ' Flags meaning a pending change: Modified, Deleted and Appended. Registered is an
            ' entry but not an edit.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                    CEnumDefine.EEditFlag.Deleted, _
                    CEnumDefine.EEditFlag.Appended
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 入力不備が存在するか否か
        ''' </summary>
        ''' <seealso cref="CEnumDefine.EEditFlag"></seealso>
        Public Function IsError() As Boolean
            ' Only the two error flags count; an item in error is neither an entry nor an edit.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                    CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 要素が有意か否か
        ''' </summary>
        Public Function IsExist() As Boolean
            ' True for entries and for items in error, so an item entered with a mistake still
            ' counts as present; NotRegistered and Deleted give False. Or evaluates both calls,
            ' which has no side effect here.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' 種別
        ''' </summary>
        ''' <seealso cref="Parameter.CSendType"></seealso>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Exact, case-sensitive match, so a lower-case scan maps to DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean

            ' Goes through WhatIsMySendGroup so the text-to-type rule lives in one place.
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If

        End Function


        Public Function IsSendGroupFax() As Boolean

            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' 色
        ''' </summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Only the exact strings held in Model_Monochrome and Model_Color are mapped to the
            ' enum.
            Select Case myModel

                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
                Case Else

            End Select

        End Function

#End Region

#Region "PackageKey"
        ''' <summary>
        ''' パッケージデータ項目名
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As New Specialized.StringCollection
        ''' <summary>
        ''' 静的コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            'ヘッダー
            m_PackageDataName.Add("GroupNo") 'アドレスグループNo
            ' The column order here, starting with GroupNo above, is the header order.
            ' GetPackageDataRecord appends values in the same sequence, so adding or moving a name
            ' here needs the same change there.
            m_PackageDataName.Add("Name") '名称
            ' The header keeps this column, but each record writes the fixed text Send instead of
            ' the SendGroup property.
            m_PackageDataName.Add("SendGroup") '送信種別(Send固定)
            m_PackageDataName.Add("UseReferLicence") '参照権限/Userの参照
            m_PackageDataName.Add("ReferGroupNo") '参照権限/グループの指定
            m_PackageDataName.Add("ReferPossibleLevel") '参照権限/参照を許可するレベル
            m_PackageDataName.Add("AbbrNoList") 'グループの所属アドレス帳リスト
            ' Records always write Public in this column, not the AddressKind property.
            m_PackageDataName.Add("AddressKind") '登録先  'UserとDevice(本体)の区別ではなくPublicとPersonalの区別になった
            m_PackageDataName.Add("ImageType") 'アドレス帳表示形式
            m_PackageDataName.Add("IconID") 'アイコンID
            m_PackageDataName.Add("SearchKey") '索引
            m_PackageDataName.Add("WellUse") 'よく使うアドレス
            m_PackageDataName.Add("Furigana") 'フリガナ
            m_PackageDataName.Add("Language") '文字コード
        End Sub

        ''' <summary>
        ''' パッケージデータのヘッダを返います
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim sb As New System.Text.StringBuilder
            ' Every name but the last is followed by a tab, and the last is appended bare, so
            ' there is no trailing tab; the 14 names give 13 tabs.
            For ii As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(ii) & ControlChars.Tab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        ''' <summary>
        ''' パッケージデータのレコードを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Builds one tab-separated row in the column order of GetPackageHeader, again with no
            ' tab after the last column, Language.
            Dim sb As New System.Text.StringBuilder
            'アドレスグループNo
            sb.Append(Me.GroupAbbrNo & ControlChars.Tab)
            '名称
            sb.Append(Me.Name & ControlChars.Tab)
            '送信種別
            sb.Append("Send" & ControlChars.Tab)
            '参照権限/Userの参照
            sb.Append(Me.ReferLicence.UseReferLicence & ControlChars.Tab)
            '参照権限/グループの指定
            sb.Append(Me.ReferLicence.ReferGroupNo & ControlChars.Tab)
            '参照権限/参照を許可するレベル
            sb.Append(Me.ReferLicence.ReferPossibleLevel & ControlChars.Tab)
            'グループの所属アドレス帳リスト
            Dim br As New System.Text.StringBuilder
            ' Member numbers are joined with colons and no trailing colon; for example, 1, 5 and
            ' 12 give 1:5:12. An empty list runs neither step and leaves the column empty.
            For ii As Integer = 0 To Me.AbbrNoList.Count - 2
                br.Append(Me.AbbrNoList(ii) & ":")
            Next
            If Me.AbbrNoList.Count > 0 Then
                br.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If
            sb.Append(br.ToString)
            ' The separator is added even for an empty list, so later columns keep their
            ' positions.
            sb.Append(ControlChars.Tab)
            '登録先  'UserとDevice(本体)の区別ではなくPublicとPersonalの区別になった
            sb.Append("Public" & ControlChars.Tab)
            'アドレス帳表示形式
            sb.Append(Me.ImageType & ControlChars.Tab)
            'アイコンID
            sb.Append(Me.IconID)
            sb.Append(ControlChars.Tab)
            '索引
            sb.Append(Me.SearchKey & ControlChars.Tab)
            'よく使うアドレス
            sb.Append(Me.WellUse & ControlChars.Tab)
            'フリガナ
            sb.Append(Me.Furigana & ControlChars.Tab)
            '文字コード
            sb.Append(Me.Language)
            Return sb.ToString
        End Function
#End Region

#Region "WellUse1--Jobflow"

        ''' <summary>
        ''' Boolean view of WellUse, left out of XML so that only the text form is serialized.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is stored back as Off.
                If String.IsNullOrEmpty(Me.myWellUse) Then
                    Me.myWellUse = COMMON_OFF
                End If
                ' Only the exact On text is true; any other text, such as a lower-case on, reads
                ' as False.
                If Me.myWellUse.Equals(COMMON_ON) Then Return True

                Return False
            End Get

            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myWellUse = COMMON_ON
                Else
                    Me.myWellUse = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
#End Region


#Region "CGroupAbbrCollection"
    ''' <summary>
    ''' アドレスグループコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

#Region "Constant"
        ''' <summary>
        ''' Maximum group count offered to callers. None of the methods below check it, so callers
        ''' compare Count themselves.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region " Method/Property "
        ''' <summary>
        ''' Default property.  Returns a AbbrInfo for a given index.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' Casts the stored item back to CGroupAbbr.
                Return DirectCast(List.Item(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add a group abbr object to the collection.
        ''' </summary>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Get the index in the collection of a
        ''' specific abbr object.
        ''' </summary>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            ' IndexOf, Remove and Contains use the list's object equality, which is reference
            ' equality here because the typed Equals above does not override Object.Equals.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert an abbr object into the collection at
        ''' a specific point.  Items above it will slide
        ''' up one.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove the specified CGroupAbbr object from
        ''' the collection.
        ''' </summary>
        Public Sub Remove(ByVal value As CGroupAbbr)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Return true if the collection contains the specified
        ''' object, otherwise false.
        ''' </summary>
        Public Overloads Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 現在オブジェクトをコピー
        ''' </summary>
        Public Overloads Function Copy() As CGroupAbbrCollection
            ' Each item is copied through CGroupAbbr.Copy, so the new collection holds new item
            ' objects in the same order.
            Dim tmp As New CGroupAbbrCollection

            For ii As Integer = 0 To Count - 1
                tmp.Add(Me(ii).Copy)
            Next

            Return tmp
        End Function

        Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' Nothing, or a different count, gives False. Otherwise items are compared position by
            ' position, so the same groups in another order are not equal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            For ii As Integer = 0 To Count - 1
                If Not objInfo(ii).Equals(Me(ii)) Then
                    Return False
                End If
            Next
            ' True 
            Return True
        End Function

        ''' <summary>
        ''' エントリー数を返却
        ''' </summary>
        Public Function GetEntryCount() As Integer
            ' Counts only items whose flag is exactly Registered. Modified and Appended items,
            ' which IsEntry treats as entries, are not counted.
            Dim ret As Integer = 0

            For ii As Integer = 0 To Count - 1
                If Me(ii).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    ret += 1
                End If
            Next

            Return ret
        End Function

        ''' <summary>
        ''' アドレスグループの設定にエラーがあるか否か
        ''' </summary>
        Public Function IsError() As Boolean
            ' Stops at the first item in error.
            For ii As Integer = 0 To Count - 1
                If Me(ii).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' アドレスグループの設定に編集があるか否か
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' True as soon as one item has a Modified, Deleted or Appended flag.
            For ii As Integer = 0 To Count - 1
                If Me(ii).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' キーの検索
        ''' </summary>
        ''' <param name="target">チェックするアドレスグループオブジェクト</param>
        ''' <returns>存在している場合はTrue</returns>
        ''' <remarks></remarks>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

            ' A missing target, or one with no number, can never match, even if stored items also
            ' have empty numbers.
            If target Is Nothing Then
                Return False
            End If

            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Matches on the GroupAbbrNo text only, ordinally and case-sensitively, so 7 and
                ' 007 are different keys.
                If target.GroupAbbrNo.Equals(Me(i).GroupAbbrNo) Then
                    Return True
                End If
            Next

            Return False

        End Function

#End Region

    End Class

#End Region

End Namespace
