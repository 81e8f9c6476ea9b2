' Models one group speed-dial destination: a numbered, named group listing member speed-dial
' numbers, with reference-licence, icon, search and language settings and an edit state. The edit
' state drives IsEntry, IsEdited, IsError and IsExist, which CGroupAbbrCollection aggregates over
' its items. SetDefault resets the content either fully or while keeping the group number and
' state, and Copy and Equals duplicate and compare the data. For export, a shared name list filled
' once by the shared constructor fixes the tab-separated column order; GetPackageHeader writes
' that order and GetPackageDataRecord follows it field by field. CGroupAbbrCollection is a typed
' CollectionBase of these groups with counting, state and key-lookup queries.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter

Namespace Address

    ''' <summary>
    ''' グループ短縮宛先クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

        ''' <summary>
        ''' モノクロモデルであることを表す文字列
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"

        ''' <summary>
        ''' カラーモデルであることを表す文字列
        ''' </summary>
        Public Const Model_Color As String = "Color"

        ''' <summary>
        ''' スキャンであることを表す文字列
        ''' </summary>
        Public Const SEND_GROUP_SCAN As String = "Scan"

        ''' <summary>
        ''' ファックスであることを表す文字列
        ''' </summary>
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' 数字の長さ
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>
        ''' アイコンが設定されていないことを表す文字列
        ''' </summary>
        Public Const IMAGE_NOTSET As String = "NotSet"

        ''' <summary>
        ''' アイコンが設定されていることを表す文字列
        ''' </summary>
        Public Const IMAGE_ICON As String = "Icon"

        ''' <summary>
        ''' Stored values of WellUse; IsWellUse maps True and False onto these two strings.
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        Public Const COMMON_OFF As String = "Off"

        Public Const Language_Zh_Cn As String = "Zh_Cn"

        ''' <summary>
        ''' Used as the Language value both by the field initializer and by SetDefault.
        ''' </summary>
        Public Const Language_Other As String = "Other"

        ''' <summary>
        ''' グループ短縮宛先のグループ番号を返します.
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>グループ番号を表す文字列</returns>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property
        ''' <summary>
        ''' The group's key: DispGroupAbbrNo pads it for display, the collection's ContainsKey
        ''' matches on it, and SetDefault clears it only when _DoInit is True.
        ''' </summary>
        Private myGroupAbbrNo As String = ""

        ''' <summary>
        ''' グループ短縮宛先の名称を返します.
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>名称を表す文字列</returns>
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
        ''' グループ短縮宛先の名称のふりがなを返します.
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>ふりがなを表す文字列</returns>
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
        ''' 言語が中国語であることを表す文字列を返します.
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>言語を表す文字列</returns>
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
        ''' サーチキーを返します.
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>サーチキーを表す文字列</returns>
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
        ''' よく使う設定を返します.
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>よく使う設定を表す文字列</returns>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as Off; IsWellUse treats anything other than the exact string On as False.
        ''' </summary>
        Private myWellUse As String = COMMON_OFF

        ''' <summary>
        ''' 送信グループを返します.
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>送信グループを表す文字列</returns>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property
        ''' <summary>
        ''' Empty by default, which WhatIsMySendGroup maps to DoNotCare.
        ''' </summary>
        Private mySendGroup As String = ""

        ''' <summary>
        ''' 短縮番号リストを返します.
        ''' </summary>
        ''' <value><c>Value</c>: CAbbrNoList型の値</value>
        ''' <returns>CAbbrNoList型のインスタンス</returns>
        <System.Xml.Serialization.XmlArrayItemAttribute("AbbrNo")> _
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly so Copy and GetPackageDataRecord can read it without a Nothing check;
        ''' the attribute on the property names each XML array item AbbrNo.
        ''' </summary>
        Private myAbbrNoList As New CAbbrNoList

        ''' <summary>
        ''' 編集状態を返します.
        ''' </summary>
        ''' <value><c>Value</c>: EEditFlag型の値</value>
        ''' <returns>EEditFlag型の値</returns>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' New instances start NotRegistered, which IsEntry, IsEdited and IsError all report as
        ''' False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ''' <summary>
        ''' 機種を返します.
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>文字列</returns>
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
        ''' 参照ライセンス
        ''' </summary>
        ''' <value><c>Value</c>: CReferLicence型の値</value>
        ''' <returns>CReferLicence型のインスタンス</returns>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly; SetDefault resets this same instance instead of replacing it, and
        ''' GetPackageDataRecord reads three of its values.
        ''' </summary>
        Private myReferLicence As New CReferLicence

        ''' <summary>
        ''' 宛先種別
        ''' </summary>
        ''' <value><c>Value</c>: 文字列</value>
        ''' <returns>文字列</returns>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property
        ''' <summary>
        ''' Empty on a new instance but set to Public by SetDefault, so a reset group differs from a
        ''' freshly constructed one in this field.
        ''' </summary>
        Private myAddressKind As String = ""

        ''' <summary>
        ''' イメージの種類
        ''' </summary>
        ''' <value>NotSet またはIcon</value>
        ''' <returns>文字列</returns>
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
        ''' <value>数値をつなげた文字列</value>
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property
        Private myIconID As String = "1"

        ''' <summary>
        ''' 複製します.
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CGroupAbbr

            ' AbbrNoList and ReferLicence are duplicated through their own Copy, so the new group
            ' does not share those objects; the strings and EditFlag are copied as values.
            Dim target As New CGroupAbbr
            With target
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                .AbbrNoList = Me.AbbrNoList.Copy
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return target
        End Function

        ''' <summary>
        ''' 比較します.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' Compares every data field except EditFlag, so a Registered group and a Modified
            ' group with the same data are equal. objInfo and this instance's string fields must
            ' be non-Nothing because they are dereferenced. Matching is case-sensitive and stops
            ' at the first difference.
            With objInfo
                If Me.GroupAbbrNo.Equals(.GroupAbbrNo) = False Then
                    Return False
                ElseIf Me.Name.Equals(.Name) = False Then
                    Return False
                ElseIf Me.Furigana.Equals(.Furigana) = False Then
                    Return False
                ElseIf Me.Language.Equals(.Language) = False Then
                    Return False
                ElseIf Me.SearchKey.Equals(.SearchKey) = False Then
                    Return False
                ElseIf Me.WellUse.Equals(.WellUse) = False Then
                    Return False
                ElseIf Me.SendGroup.Equals(.SendGroup) = False Then
                    Return False
                ElseIf Me.AbbrNoList.Equals(.AbbrNoList) = False Then
                    Return False
                ElseIf Me.Model.Equals(.Model) = False Then
                    Return False
                ElseIf Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                ElseIf Me.AddressKind.Equals(.AddressKind) = False Then
                    Return False
                ElseIf Me.ImageType.Equals(.ImageType) = False Then
                    Return False
                ElseIf Me.IconID.Equals(.IconID) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' <summary>
        ''' オブジェクトのメンバをクリアする
        ''' </summary>
        ''' <param name="_DoInit">初期化実行するか否か(True:初期化実行)</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True, the group number and edit state are cleared too; with False, both
            ' are kept, so the entry keeps its number and state while its content returns to the
            ' defaults below.
            If (_DoInit = True) Then
                '初期化（消去）指示情報保持フィールドを初期化
                myGroupAbbrNo = ""
                myEditFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            ' A new list replaces the old one, so any other holder of the previous list still sees
            ' its numbers, whereas ReferLicence below is reset in place on the same instance.
            myAbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CAbbrNoList()
            myModel = Model_Monochrome
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' Display-only and excluded from XML. A numeric group number is left-padded with zeros to
        ''' LENGTH_NUMBER characters, e.g. 7 becomes 007 and 45 becomes 045. A longer value such as
        ''' 1234 comes back unchanged because PadLeft never truncates, and a non-numeric or empty
        ''' number gives an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                If IsNumeric(myGroupAbbrNo) = True Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property



        ''' <summary>
        ''' 登録状態を返します.
        ''' </summary>
        ''' <returns>登録されている場合はTrue、そうでない場合False</returns>
        Public Function IsEntry() As Boolean
            ' Modified counts as an entry along with Appended and Registered. Deleted and the
            ' error states do not. (The states SdkLib V7.1 and plug-in 035 set: NotRegistered is
            ' an empty number.)
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集状態を返します.
        ''' </summary>
        ''' <returns>編集されていた場合はTrue、そうでない場合False</returns>
        Public Function IsEdited() As Boolean
            ' Appended counts as edited, so a single new group makes the collection's
            ' IsEdited True. Registered and the error states do not count.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' エラー状態を返します.
        ''' </summary>
        ''' <returns>エラーの場合はTrue,そうでない場合False</returns>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only states reported as errors; NotRegistered,
            ' Registered, Appended, Modified and Deleted are not.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' IsEntryもしくはIsError関数と同じ処理
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, neither of which changes state; the result is True for
            ' Modified, Appended, Registered, OnError and OnErrorDuplicate and False for
            ' NotRegistered and Deleted.
            Return Me.IsEntry Or Me.IsError
        End Function

        ''' <summary>
        ''' 送信グループの判定結果を返す
        ''' </summary>
        ''' <returns>送信グループの判定結果</returns>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only the exact strings Scan and Fax select a group; any other SendGroup, including
            ' the empty default, gives DoNotCare.
            Select Case Me.mySendGroup
                Case SEND_GROUP_SCAN
                    Return SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' 送信グループがスキャンかを返す
        ''' </summary>
        ''' <returns>送信グループの判定結果(True：スキャン、False：それ以外)</returns>
        Public Function IsSendGroupScan() As Boolean
            ' IsSendGroupScan and IsSendGroupFax both rest on WhatIsMySendGroup, so at most one of
            ' them is True at a time.
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 送信グループがファックスかを返す
        ''' </summary>
        ''' <returns>送信グループの判定結果(True：ファックス、False：それ以外)</returns>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 対象機種を返す
        ''' </summary>
        ''' <returns>対象機種の判定結果</returns>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' When Model is neither Monochrome nor Color, no Case matches and the function reaches
            ' its end without Return, yielding TargetModelType's default zero value.
            Select Case Me.myModel
                Case Model_Monochrome
                    Return (TargetModelType.Monochrome)
                Case Model_Color
                    Return (TargetModelType.Color)
            End Select
        End Function

        ''' <summary>
        ''' Shared by all instances and filled once; the order of its entries is the column order of
        ''' the exported header.
        ''' </summary>
        Private Shared m_PackageDataName As New Specialized.StringCollection

        ''' <summary>
        ''' Runs once before the type is first used, so the list holds these 14 names in this order
        ''' before GetPackageHeader reads it.
        ''' </summary>
        Shared Sub New()
            '.appファイルに出力するときのフィールド
            m_PackageDataName.Add("GroupNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("AbbrNoList")
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        ''' <summary>
        ''' Produces 14 tab-separated columns, or 15 with a leading NetworkType column when isVLAN
        ''' is True. GetPackageDataRecord must be given the same isVLAN so each record lines up with
        ''' this header.
        ''' </summary>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            Dim sb As New Text.StringBuilder
            If isVLAN = True Then
                sb.Append("NetworkType" & vbTab)
            End If
            ' Stops at Count - 2 so that the last name is appended separately, without a trailing
            ' tab.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        '出力時
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            ' Writes one tab-separated line matching GetPackageHeader column by column; with
            ' isVLAN, the line starts with the fixed value NW2 under NetworkType. The SendGroup
            ' column always receives Send and the AddressKind column always Public, whatever those
            ' fields hold.
            Dim sb As New Text.StringBuilder
            If isVLAN = True Then
                sb.Append("NW2" & vbTab)
            End If
            sb.Append(Me.GroupAbbrNo & vbTab)
            sb.Append(Me.Name & vbTab)
            sb.Append("Send" & vbTab)
            sb.Append(Me.ReferLicence.UseReferLicence & vbTab)
            sb.Append(Me.ReferLicence.ReferGroupNo & vbTab)
            sb.Append(Me.ReferLicence.ReferPossibleLevel & vbTab)

            '個別短縮番号リストは、途中を「:」で繋げて記載する
            Dim sbAbbrNos As New Text.StringBuilder
            ' Member numbers are joined by colons with no trailing colon: 1, 5 and 12 give 1:5:12,
            ' and a single entry gives just that entry. An empty list gives an empty column, which
            ' is still followed by its tab.
            For i As Integer = 0 To Me.AbbrNoList.Count - 2
                sbAbbrNos.Append(Me.AbbrNoList.Item(i).ToString & ":")
            Next


            If Me.AbbrNoList.Count > 0 Then
                sbAbbrNos.Append(Me.AbbrNoList.Item(Me.AbbrNoList.Count - 1))
            End If

            sb.Append(sbAbbrNos.ToString)

            sb.Append(vbTab)
            sb.Append("Public" & vbTab)
            sb.Append(Me.ImageType & vbTab)
            sb.Append(Me.IconID)
            sb.Append(vbTab)
            sb.Append(Me.SearchKey & vbTab)
            sb.Append(Me.WellUse & vbTab)
            sb.Append(Me.Furigana & vbTab)
            ' Language ends the line with no trailing tab, matching the header's last column.
            sb.Append(Me.Language)

            Return sb.ToString
        End Function

        ''' <summary>
        ''' Boolean view of WellUse that is excluded from XML, so only the string form is
        ''' serialized. Reading it replaces a Nothing or empty WellUse with Off as a side effect.
        ''' Only the exact string On reads as True, so on in lowercase gives False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                If String.IsNullOrEmpty(myWellUse) = True Then
                    myWellUse = COMMON_OFF
                End If

                If myWellUse.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                ' Every write stores one of the two constants, so later reads of WellUse see On or
                ' Off.
                If Value = True Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If

            End Set
        End Property

    End Class

    ''' <summary>
    ''' グループ短縮宛先コレクションクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' 要素の上限数
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' コレクションにアクセスするためのメソッド
        ''' </summary>
        ''' <value><c>index</c>: 位置 index</value>
        ''' <returns>CGroupAbbr型のインスタンス</returns>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' Casts the stored object back to CGroupAbbr; an index outside 0 to Count - 1
                ' raises ArgumentOutOfRangeException.
                Return CType(Me.List(index), CGroupAbbr)
            End Get
            Set(ByVal value As CGroupAbbr)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトをコレクションに追加します
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>追加された位置</returns>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            ' CollectionBase validation rejects Nothing with ArgumentNullException; the returned
            ' index equals the Count before the call.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定されたオブジェクトのインデックスを返します.
        ''' </summary>
        ''' <param name="value">捜し出すオブジェクト</param>
        ''' <returns>発見されたインデックス</returns>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            ' CGroupAbbr only overloads Equals with a typed parameter, so this search, like
            ' Contains and Remove, matches by object identity: a copy with equal data is not
            ' found, and ContainsKey tests by number instead.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' オブジェクトをコレクションに挿入する
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            ' index may equal Count, which appends; any larger or negative index raises
            ' ArgumentOutOfRangeException.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        Public Sub Remove(ByVal value As CGroupAbbr)
            ' CollectionBase raises ArgumentException when the exact object is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたオブジェクトがコレクションに含まれるかどうかを判断します.
        ''' </summary>
        ''' <param name="value">捜し出すオブジェクト</param>
        ''' <returns>存在する場合true, 存在しない場合false</returns>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製します.
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CGroupAbbrCollection
            ' Each group is duplicated with its own Copy in the same order; the collection has no
            ' other state to carry over.
            Dim tmp As New CGroupAbbrCollection()
            For i As Integer = 0 To Me.Count - 1
                tmp.Add(Me(i).Copy)
            Next
            Return tmp
        End Function

        ''' <summary>
        ''' 比較します.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' Nothing or a different Count gives False; otherwise groups are compared position by
            ' position with CGroupAbbr.Equals, so edit states do not affect the result.
            If objInfo Is Nothing = True Then Return False
            If objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next i
            End If

            Return True
        End Function

        ''' <summary>
        ''' 登録済みの要素の数を返します.
        ''' </summary>
        ''' <returns>登録済みの要素の数</returns>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered groups, so Appended and Modified groups, which IsEntry treats
            ' as entries, are not included.
            Dim Count As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = EEditFlag.Registered Then
                    Count = Count + 1
                End If
            Next
            Return Count
        End Function

        ''' <summary>
        ''' RegistFailedであるデータがあるかどうか返します.
        ''' </summary>
        ''' <returns>RegistFailedであればTrue、そうでない場合False</returns>
        Public Function IsError() As Boolean
            ' Returns at the first OnError or OnErrorDuplicate group; an empty collection gives
            ' False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 登録 or 編集あるいは消去されたデータがあるかどうか返します.
        ''' </summary>
        ''' <returns>登録、編集あるいは消去されたデータがある場合True、そうでない場合False</returns>
        Public Function IsEdited() As Boolean
            ' True as soon as one group is Modified, Appended or Deleted; an empty collection
            ' gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited() = True Then
                    Return True
                End If
            Next
            Return False
        End Function


        ''' <summary>
        ''' 管理キーを検査します.
        ''' </summary>
        ''' <param name="target">検査するグループ短縮宛先</param>
        ''' <returns>存在したらTrue,そうでない場合False</returns>
        Public Overloads Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' A Nothing target, or one whose number is Nothing or empty, gives False without
            ' scanning.
            If target Is Nothing Then
                Return False
            End If
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False
            End If
            ' The match is on the group number alone and is exact and case-sensitive, so a
            ' different object with the same number counts as present, while 7 and 007 are
            ' different keys; a stored item whose number is Nothing simply does not match.
            Dim key As String = target.GroupAbbrNo
            For idx As Integer = 0 To Me.Count - 1
                If key.Equals(Me.Item(idx).GroupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class
End Namespace
