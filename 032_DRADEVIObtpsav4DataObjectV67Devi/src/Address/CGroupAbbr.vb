' Represents one group address-book entry: its number, name, reading, language, search key,
' well-use flag, send group, member address numbers, edit state, and settings for target model,
' licence reference, kind and icon. The constructor and SetDefault fill every field with a value,
' so Copy, Equals and the package writer can read fields without null checks. The edit state
' drives IsEntry, IsEdited, IsError and IsExist. The string fields SendGroup, Model and WellUse
' are mapped to enums or a Boolean through the class's string constants. For export, the shared
' column list produces a tab-separated header, and GetPackageDataRecord writes one matching row.
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine

Namespace Address

    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr


        ''' <summary>
        ''' Values stored in Model; WhatIsMyTargetModel maps these two strings to TargetModelType.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        '----------------------
        'Constractor/Destractor
        '----------------------
        Public Sub New()
            ' A new group starts NotRegistered, with an empty number, Monochrome model, icon image
            ' with ID 1 and well use Off. AddressKind starts empty here, whereas SetDefault sets
            ' it to Public.
            myGroupAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            myAbbrNoList = New CAbbrNoList
            myEditFlag = EEditFlag.NotRegistered
            myModel = Model_Monochrome
            myReferLicence = New CReferLicence
            myAddressKind = ""
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        '----------------------
        'Public Method
        '----------------------
        Public Function Copy() As CGroupAbbr
            ' Strings are copied by reference, which is enough because they are immutable.
            ' AbbrNoList and ReferLicence go through their own Copy, so the copy's member list and
            ' licence data can change independently. EditFlag is carried over as well.
            Dim _copy As New CGroupAbbr
            With _copy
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
            Return _copy
        End Function
        ''' <summary>
        ''' Compares the fields one by one with String.Equals or each part's own Equals, and returns
        ''' at the first difference. EditFlag is not compared, so a Registered group and a Modified
        ''' copy holding the same data are equal. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If Not Me.GroupAbbrNo.Equals(.GroupAbbrNo) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Furigana.Equals(.Furigana) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                If Not Me.WellUse.Equals(.WellUse) Then Return False
                If Not Me.SendGroup.Equals(.SendGroup) Then Return False
                If Not Me.AbbrNoList.Equals(.AbbrNoList) Then Return False
                If Not Me.Model.Equals(.Model) Then Return False
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
                If Not Me.AddressKind.Equals(.AddressKind) Then Return False
                If Not Me.ImageType.Equals(.ImageType) Then Return False
                If Not Me.IconID.Equals(.IconID) Then Return False
            End With
            Return True
        End Function


        '----------------------
        'Private Method
        '----------------------
        'データクリア
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the group keeps its number and edit state, so its data can be
            ' blanked while it stays in its slot. With True, it also returns to an empty number
            ' and NotRegistered.
            If _DoInit Then
                myGroupAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            ' The member list is replaced by a new empty list, but ReferLicence is reset in place.
            ' Any other holder of that licence object therefore sees the reset, while a holder of
            ' the old member list keeps its contents.
            myAbbrNoList = New CAbbrNoList
            myModel = Model_Monochrome
            myReferLicence.SetDefault()
            ' Unlike the constructor, which leaves AddressKind empty, a reset sets it to Public.
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        '----------------------
        'Property
        '----------------------
        Private myGroupAbbrNo As String
        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        Private myWellUse As String
        Private mySendGroup As String
        Private myAbbrNoList As CAbbrNoList
        Private myEditFlag As EEditFlag

        ''' <summary>グループアドレス帳番号</summary>
        ''' <remarks></remarks>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        ''' <summary>グループ名</summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>ふりがな</summary>
        ''' <remarks></remarks>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property

        ''' <summary>名称の言語</summary>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>検索キー</summary>
        ''' <remarks></remarks>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>宛先ウェルユース</summary>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>送信グループ</summary>
        ''' <remarks></remarks>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        ''' <summary>所属しているアドレス帳番号の一覧</summary>
        ''' <remarks></remarks>
        <XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>編集状態</summary>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

#Region "ローカル装置レベル(中文ファックス用) 2007-09-05"
        ''' <summary>対象機種</summary>
        ''' <remarks></remarks>
        Private myModel As String
        ''' <summary>参照可能ライセンス情報</summary>
        ''' <remarks></remarks>
        Private myReferLicence As CReferLicence
        ''' <summary>使用種別</summary>
        ''' <remarks></remarks>
        Private myAddressKind As String
        ''' <summary>イメージタイプ</summary>
        ''' <remarks></remarks>
        Private myImageType As String
        ''' <summary>アイコン ID</summary>
        ''' <remarks></remarks>
        Private myIconID As String

        ''' <summary>対象機種</summary>
        ''' <remarks></remarks>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        ''' <summary>宛先の参照可能ライセンス情報</summary>
        ''' <remarks></remarks>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>使用種別</summary>
        ''' <remarks></remarks>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property
        ''' <summary>アイコンタイプ (Icon/NotSet )</summary>
        ''' <remarks></remarks>
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property
        ''' <summary>アイコン ID</summary>
        ''' <remarks></remarks>
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property

        ''' <summary>
        ''' 表示用グループアドレス帳番号をを返す
        ''' </summary>
        ''' <value>3桁表示 001</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Only numeric numbers are shown, left-padded with zeros to LENGTH_NUMBER digits.
                ' For example, 7 becomes 007, and 1234 stays whole because PadLeft never shortens.
                ' A blank or non-numeric number yields an empty string.
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If
                Return ""
            End Get
        End Property
#End Region

#Region "2007-09-05 Overload"

        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Width used by DispGroupAbbrNo for zero padding.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3


        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>言語が中文かどうか</summary>
        ''' <remarks>中文(簡体)</remarks>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>言語が中文他かどうか</summary>
        ''' <remarks>中文(繁体)</remarks>
        Public Const Language_Other As String = "Other"

        ''' <summary>登録状態を返す</summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered groups count as present. Deleted, NotRegistered,
            ' the error states and any other flag do not.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True

                Case EEditFlag.Deleted
                    Return False

                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>編集状態を返す</summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited even though it is not an entry, so pending deletions still
            ' show up as changes. Registered and NotRegistered count as unedited.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>エラー状態を返す</summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags count, so a group in error is neither an entry nor edited
            ' by the checks above.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' A group exists when it is an entry or in error; Or evaluates both checks, which have
            ' no side effects. NotRegistered and Deleted groups do not exist.
            If Not (Me.IsEntry Or Me.IsError) Then Return False
            Return True
        End Function

        ''' <summary>
        ''' このグループアドレス情報が属している送信グループ種別を返す
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Maps the stored string to the enum. Scan gives Scan, Fax gives Fax, and anything
            ' else, including the empty string set by the constructor, gives DoNotCare.
            Select Case mySendGroup
                Case SEND_GROUP_SCAN
                    Return CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' このグループ宛の対象アドレスが Scan であるかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' Goes through WhatIsMySendGroup so the string-to-enum mapping stays in one place.
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' このグループ宛の対象アドレスが Fax であるかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            ' Works like IsSendGroupScan for the Fax value; a DoNotCare group makes both return
            ' False.
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' このグループアドレス帳が対象とするモデルタイプ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            Select Case myModel
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function

        ''' <summary>宛先ウェルユースかどうか</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Reading the property rewrites an empty or Nothing WellUse to Off, so this getter
                ' changes the field. After that, only the exact string On gives True.
                If String.IsNullOrEmpty(myWellUse) Then
                    myWellUse = COMMON_OFF
                End If
                If myWellUse.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Stores the Boolean back as the On or Off string, which is what Copy, Equals and
                ' the package row use.
                If value Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property

#Region " Package Data"

        ''' <summary>
        ''' このDataObjectのパッケージ格納時のXMLタグ名
        ''' </summary>
        ''' <remarks>
        ''' PackageData は BookAddressFullSet などの D-Book のアドレス登録用パッケージ格納時に利用する。<br/>
        ''' GroupIfaxAddressSet などは FAX本体に送信するための GroupIfaxAddressSet 用プロパティを実装する必要がある 
        ''' </remarks>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>
        ''' Runs once, before the class is first used, and fixes the 14 package column names. Their
        ''' order defines the header and must match the field order written by GetPackageDataRecord.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection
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
        ''' PackageData を作成するためのヘッダー文字列を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim _strbud As New Text.StringBuilder
            ' Package においてはタブ区切り
            For cnt As Integer = 0 To m_PackageDataName.Count - 2
                _strbud.Append(m_PackageDataName(cnt) & vbTab)
            Next
            _strbud.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return _strbud.ToString
        End Function

        ''' <summary>
        ''' PackageData を作成するための文字列を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String

            ' Writes one tab-separated row in the header's column order, 14 fields with 13 tabs.
            ' The SendGroup column always holds the literal Send and the AddressKind column the
            ' literal Public, whatever the properties hold. WellUse is written as its raw string.
            Dim _stbd As New Text.StringBuilder

            'グループ番号
            _stbd.Append(GroupAbbrNo & vbTab)
            'アドレス帳名
            _stbd.Append(Name & vbTab)
            '送信グループ
            _stbd.Append("Send" & vbTab)
            '使用可能ライセンス参照
            _stbd.Append(ReferLicence.UseReferLicence & vbTab)
            'ライセンス参照ID
            _stbd.Append(ReferLicence.ReferGroupNo & vbTab)
            'ライセンス参照レベル
            _stbd.Append(ReferLicence.ReferPossibleLevel & vbTab)
            'AbbrNolist 1:3:5
            Dim _tmp As New Text.StringBuilder
            ' Joins the member numbers with colons. A list of 1, 3 and 5 becomes 1:3:5, a single
            ' member gives just its number, and an empty list leaves the field empty. The loop
            ' stops before the last item, so no trailing colon is written.
            For cnt As Integer = 0 To AbbrNoList.Count - 2
                _tmp.Append(AbbrNoList(cnt) & ":")
            Next
            ' The guard keeps an empty list from reading index -1.
            If AbbrNoList.Count > 0 Then
                _tmp.Append(AbbrNoList(AbbrNoList.Count - 1))
            End If
            _stbd.Append(_tmp.ToString)
            _stbd.Append(vbTab)
            'グループタイプ
            _stbd.Append("Public" & vbTab)
            'アイコンタイプ
            _stbd.Append(ImageType & vbTab)
            'アイコン_ID
            _stbd.Append(IconID)
            ' This separately appended tab still serves as the separator between IconID and
            ' SearchKey.
            _stbd.Append(vbTab)
            '検索キー
            _stbd.Append(SearchKey & vbTab)
            '宛先ウェルユース
            _stbd.Append(WellUse & vbTab)
            'フリガナ
            _stbd.Append(Furigana & vbTab)
            '名称の言語
            _stbd.Append(Language)

            Return _stbd.ToString
        End Function

#End Region

#End Region

    End Class


End Namespace
