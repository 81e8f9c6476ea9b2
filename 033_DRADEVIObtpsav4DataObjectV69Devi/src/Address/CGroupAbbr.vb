' Represents one group entry that bundles abbreviated address numbers under a group number, along
' with name, reading, language, search key, icon and reference-permission data. Most settings are
' stored as strings whose accepted values are the public constants at the top. Small helper
' methods turn those strings, or the edit flag, into the enum values callers test against. Copy,
' Equals and SetDefault each walk the full set of fields, treating the number list and the
' reference-permission object as nested objects. A shared list of column names and
' GetPackageDataRecord together produce a tab-separated header and data rows for package export,
' so the two must keep the same column order.
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace Address
    ''' <summary>
    ''' クラス：短縮グループ情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr
#Region "メンバー"

        ''' <summary>
        ''' The two accepted values of Model; WhatIsMyTargetModel maps only these strings.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"

        ''' <summary>
        ''' The accepted values of SendGroup, read by WhatIsMySendGroup.
        ''' </summary>
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Width of the displayed group number; DispGroupAbbrNo pads to the same width with a
        ''' literal 3 rather than this constant.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>
        ''' ImageType values, and the On/Off strings that WellUse and IsWellUse use.
        ''' </summary>
        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>言語種別（Zh_Cn)</summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>言語種別（Zh_Cn以外の言語）</summary>
        Public Const Language_Other As String = "Other"

#End Region

#Region "プロパティ"

        Private myGroupAbbrNo As String = ""
        ''' <summary>グループ短縮番号</summary>
        ''' <remarks></remarks>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal value As String)
                myGroupAbbrNo = value
            End Set
        End Property

        Private myName As String = ""
        ''' <summary>グループ短縮名称</summary>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Private myFurigana As String = String.Empty
        ''' <summary>グループ短縮かな</summary>
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property

        Private myLanguage As String = Language_Other
        ''' <summary>言語</summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        Private mySearchKey As String = ""
        ''' <summary>検索キー</summary>
        ''' <remarks></remarks>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as the string "On" or "Off"; IsWellUse gives the Boolean view.
        ''' </summary>
        Private myWellUse As String = COMMON_OFF
        ''' <summary>よく使う</summary>
        ''' <remarks></remarks>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        Private mySendGroup As String = ""
        ''' <summary>送信グループ</summary>
        ''' <remarks></remarks>
        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal value As String)
                mySendGroup = value
            End Set
        End Property

        Private myAbbrNoList As New Parameter.CAbbrNoList
        ''' <summary>短縮No.リスト</summary>
        ''' <remarks></remarks>
        <XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal value As Parameter.CAbbrNoList)
                myAbbrNoList = value
            End Set
        End Property

        ''' <summary>
        ''' New entries start as NotRegistered. IsEntry, IsEdited and IsError classify the entry by
        ''' this flag alone.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>データ区分フラグ</summary>
        ''' <remarks></remarks>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Private myModel As String = Model_Monochrome
        ''' <summary>モデル</summary>
        ''' <remarks></remarks>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal value As String)
                myModel = value
            End Set
        End Property

        Private myReferLicence As New Parameter.CReferLicence
        ''' <summary>参照権限</summary>
        ''' <remarks></remarks>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property

        Private myAddressKind As String = ""
        ''' <summary>属性</summary>
        ''' <remarks></remarks>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        Private myImageType As String = IMAGE_ICON
        ''' <summary>イメージタイプ</summary>
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal value As String)
                myImageType = value
            End Set
        End Property

        Private myIconID As String = "1"
        ''' <summary>アイコンID</summary>
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal value As String)
                myIconID = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "関数"

        ''' <summary>
        ''' 自身の複製を生成します。
        ''' </summary>
        ''' <returns>複製されたクラス、失敗した場合はNothingを返します</returns>
        Public Function Copy() As CGroupAbbr
            Dim wkClass As New CGroupAbbr
            With wkClass
                .GroupAbbrNo = GroupAbbrNo
                .Name = Name
                .Furigana = Furigana
                .Language = Language
                .SearchKey = SearchKey
                .WellUse = WellUse
                ' Unlike Equals, Copy carries the edit flag across.
                .EditFlag = EditFlag
                .SendGroup = SendGroup
                ' The number list and the reference-permission object are duplicated through their
                ' own Copy, so the new group does not share them; the other fields are strings or
                ' an enum value.
                .AbbrNoList = AbbrNoList.Copy()
                .Model = Model
                .ReferLicence = ReferLicence.Copy()
                .AddressKind = AddressKind
                .ImageType = ImageType
                .IconID = IconID
            End With
            Return wkClass
        End Function

        ''' <summary>
        ''' Every field except EditFlag is compared, so two groups that differ only in edit state
        ''' count as equal. objInfo and every string property must be non-Nothing, since Equals is
        ''' called on each. The checks stop at the first mismatch.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            '----------------------------------------------------------------------
            ' 内部データを比較
            '----------------------------------------------------------------------
            With objInfo
                If (Me.GroupAbbrNo.Equals(.GroupAbbrNo) = False) Then Return False
                If (Me.Name.Equals(.Name) = False) Then Return False
                If (Me.Furigana.Equals(.Furigana) = False) Then Return False
                If (Me.Language.Equals(.Language) = False) Then Return False
                If (Me.SearchKey.Equals(.SearchKey) = False) Then Return False
                If (Me.WellUse.Equals(.WellUse) = False) Then Return False
                If (Me.SendGroup.Equals(.SendGroup) = False) Then Return False
                If (Me.AbbrNoList.Equals(.AbbrNoList) = False) Then Return False
                If (Me.Model.Equals(.Model) = False) Then Return False
                If (Me.ReferLicence.Equals(.ReferLicence) = False) Then Return False
                If (Me.AddressKind.Equals(.AddressKind) = False) Then Return False
                If (Me.ImageType.Equals(.ImageType) = False) Then Return False
                If (Me.IconID.Equals(.IconID) = False) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' 短縮アドレスの個別情報を初期化します。
        ''' </summary>
        ''' <param name="_DoInit">True:データ初期化実施</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the group number and edit flag are kept, so the entry keeps its
            ' identity and state while its contents are cleared. With True, it goes back to an
            ' unnumbered NotRegistered entry.
            If (_DoInit = True) Then
                Me.myGroupAbbrNo = ""
                Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = CGroupAbbr.Language_Other
            Me.mySearchKey = ""
            Me.myWellUse = CGroupAbbr.COMMON_OFF
            Me.mySendGroup = ""
            ' A new list object replaces the old one, so a caller still holding the old list keeps
            ' its contents.
            Me.myAbbrNoList = New Parameter.CAbbrNoList
            Me.myModel = Model_Monochrome
            ' The reference-permission object is instead reset in place, so every holder of that
            ' same object sees the reset.
            myReferLicence.SetDefault()
            ' AddressKind becomes "Public" here, while a newly constructed object starts with an
            ' empty AddressKind.
            Me.myAddressKind = "Public"
            Me.myImageType = CGroupAbbr.IMAGE_ICON
            Me.myIconID = "1"
        End Sub

        ''' <summary>
        ''' This value is derived for display only and is kept out of XML serialization.
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Only numeric numbers are padded: "7" becomes "007", and "123" stays "123".
                ' "1234" also stays "1234", because PadLeft never shortens a string. An empty or
                ' non-numeric number shows as an empty string.
                If IsNumeric(Me.myGroupAbbrNo) = True Then
                    Return myGroupAbbrNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If

            End Get
        End Property

        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as present; Deleted, NotRegistered, the
            ' error states and any other flag do not.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                    Common.CEnumDefine.EEditFlag.Appended, _
                    Common.CEnumDefine.EEditFlag.Registered
                    Return True

                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return False

                Case Else
                    Return False

            End Select
        End Function

        Public Function IsEdited() As Boolean
            ' Any pending change, including a deletion, counts as edited; Registered and
            ' NotRegistered do not.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, _
                    Common.CEnumDefine.EEditFlag.Appended, _
                    Common.CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        Public Function IsError() As Boolean
            ' Both the plain error flag and the duplicate error flag count as errors.
            Select Case Me.myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, _
                    Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        Public Function IsExist() As Boolean
            ' True for any present or error entry, so only Deleted, NotRegistered and other flags
            ' give False. Or evaluates both calls, and neither call changes state.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Matching is by the whole string; any other value, including the empty default, maps
            ' to DoNotCare.
            Select Case Me.mySendGroup
                Case CGroupAbbr.SEND_GROUP_SCAN
                    Return Common.CEnumDefine.SendGroupType.Scan

                Case CGroupAbbr.SEND_GROUP_FAX
                    Return Common.CEnumDefine.SendGroupType.Fax

                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare

            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            ' Both send-group helpers go through WhatIsMySendGroup, so the string test lives in
            ' one place.
            If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then Return True

            Return False
        End Function

        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Fax Then Return True

            Return False
        End Function

        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            ' For any Model other than the two constants, no Case matches and the function returns
            ' the default zero value of TargetModelType.
            Select Case Me.myModel
                Case CGroupAbbr.Model_Monochrome
                    Return Common.CEnumDefine.TargetModelType.Monochrome

                Case CGroupAbbr.Model_Color
                    Return Common.CEnumDefine.TargetModelType.Color

            End Select
        End Function

#End Region


#Region "パッケージ用"

        ''' <summary>
        ''' パッケージデータのエクスポートで使用する。
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As Specialized.StringCollection

        ''' <summary>
        ''' パッケージデータのエクスポートで使用する。
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' Runs once before the class is first used, so the shared list is filled before
            ' GetPackageHeader reads it. GetPackageDataRecord writes its 14 fields in this same
            ' order, so any change to these names must be mirrored there.
            m_PackageDataName = New Specialized.StringCollection

            '----------------------------------------------------------------------
            ' 【注意】

            ' ・インポートの際、ファイルの先頭1行目がコレクション内と合致するかどうかでフォーマットの
            '   正常、異常を確認している。
            ' ・この要素とインポートの情報クラスとの整合性を保たなければならない。

            '----------------------------------------------------------------------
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
        ''' パッケージヘッダ(ファイルの先頭行)にあたるデータ作成用の文字列を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim wkRet As New System.Text.StringBuilder

            ' タブ区切り
            Dim Ite As Integer
            ' Every name except the last is followed by a tab (Chr(&H9)). With names A, B and C,
            ' the loop writes "A<tab>B<tab>" and the final append adds "C". The list always holds
            ' 14 names, so Count - 1 is a valid index.
            For Ite = 0 To m_PackageDataName.Count - 2
                wkRet.Append(m_PackageDataName(Ite) + Chr(&H9))
            Next Ite

            ' 末尾にはタブ付加しない。
            wkRet.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return wkRet.ToString
        End Function

        ''' <summary>
        ''' パッケージデータとして、出力するデータ行を生成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            Dim wkRet As New System.Text.StringBuilder
            wkRet.Append(Me.GroupAbbrNo + vbTab)
            wkRet.Append(Me.Name + vbTab)
            ' The SendGroup column gets the fixed text "Send" rather than the object's SendGroup
            ' value.
            wkRet.Append("Send" + vbTab)

            wkRet.Append(Me.ReferLicence.UseReferLicence + vbTab)
            wkRet.Append(Me.ReferLicence.ReferGroupNo + vbTab)
            wkRet.Append(Me.ReferLicence.ReferPossibleLevel + vbTab)
            Dim wkAbbrNoList As New Text.StringBuilder

            Dim Ite As Integer
            ' Numbers are joined with colons: "001", "005" and "010" become "001:005:010". A
            ' single number gets no colon, and an empty list leaves the column empty between its
            ' tabs.
            For Ite = 0 To Me.AbbrNoList.Count - 2
                wkAbbrNoList.Append(Me.AbbrNoList(Ite) + ":")
            Next Ite

            ' 最後の項目のみ、区切り文字付加しない。また、List要素が０件の時にも対処
            If Me.AbbrNoList.Count > 0 Then
                wkAbbrNoList.Append(Me.AbbrNoList.Item(Me.AbbrNoList.Count - 1))
            End If

            wkRet.Append(wkAbbrNoList.ToString)
            wkRet.Append(vbTab)
            ' The AddressKind column gets the fixed text "Public" rather than the object's own
            ' AddressKind.
            wkRet.Append("Public" + vbTab)
            wkRet.Append(Me.ImageType + vbTab)
            wkRet.Append(Me.IconID)
            wkRet.Append(vbTab)
            wkRet.Append(Me.SearchKey + vbTab)
            wkRet.Append(Me.WellUse + vbTab)
            wkRet.Append(Me.Furigana + vbTab)
            ' The last column ends without a tab, matching the header.
            wkRet.Append(Me.Language)
            Return wkRet.ToString
        End Function


#End Region

#Region "プロパティ"
        ''' <summary>
        ''' よく使うかどうか
        ''' </summary>
        ''' <value>True  よく使う</value>
        ''' <returns>True  よく使う</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' The getter writes "Off" into the field when the value is missing or empty, so
                ' reading this property can change what is later serialized as WellUse.
                If String.IsNullOrEmpty(myWellUse) Then
                    myWellUse = COMMON_OFF
                End If
                ' Only the exact text "On" reads as True; "on" or any other text reads as False.
                If myWellUse.Equals(COMMON_ON) Then Return True

                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If

            End Set
        End Property

#End Region

    End Class

End Namespace
