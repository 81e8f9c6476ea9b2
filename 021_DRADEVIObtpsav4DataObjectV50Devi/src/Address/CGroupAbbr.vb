' Models one group short-dial entry: group number, name, reading, language, search key, member
' short-dial numbers, send group, model, reference permissions, icon settings and an edit-state
' flag. The constructor and SetDefault put every field into a known non-null state, which Copy and
' Equals depend on because they call methods on each field unchecked. IsEntry, IsEdited, IsError
' and IsExist classify the EditFlag for collection-level scans. WhatIsMySendGroup and
' WhatIsMyTargetModel map stored strings onto enums. GetPackageHeader and GetPackageDataRecord
' emit a tab-separated header and row whose column order comes from the shared name list.
Imports System.Xml.Serialization
Imports System.Text
Imports System.Collections.Specialized

Namespace Address
    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

#Region " Field "

        ''' <summary>
        ''' グループ短縮番号
        ''' </summary>
        Private myGroupAbbrNo As String

        ''' <summary>
        ''' 名称
        ''' </summary>
        Private myName As String

        ''' <summary>
        ''' 読み仮名
        ''' </summary>
        Private myFurigana As String

        ''' <summary>
        ''' 名称の言語区分
        ''' </summary>
        Private myLanguage As String

        ''' <summary>
        ''' 検索キーワード
        ''' </summary>
        Private mySearchKey As String

        ''' <summary>
        ''' 良く使う
        ''' </summary>
        Private myWellUse As String

        ''' <summary>
        ''' 送信グループ
        ''' </summary>
        ''' <remarks>
        ''' スキャン宛先グルーフの場合は、"Scan"
        ''' ファク宛先グループの場合は、"Fax"
        ''' </remarks>
        Private mySendGroup As String

        ''' <summary>
        ''' 短縮番号リスト
        ''' </summary>
        Private myAbbrNoList As Parameter.CAbbrNoList

        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

        ''' <summary>
        ''' モデルタイプ
        ''' </summary>
        ''' <remarks>
        ''' "Monochrome"
        ''' "Color"
        ''' </remarks>
        Private myModel As String

        ''' <summary>
        ''' Model values recognised by WhatIsMyTargetModel. The constructor and SetDefault both
        ''' start with Monochrome.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"

        Public Const Model_Color As String = "Color"

        ''' <summary>
        ''' 参照権限情報
        ''' </summary>
        Private myReferLicence As Parameter.CReferLicence

        ''' <summary>
        ''' アドレスの種類
        ''' </summary>
        Private myAddressKind As String

        ''' <summary>
        ''' SendGroup values mapped by WhatIsMySendGroup. Any other string, including the empty
        ''' default, maps to DoNotCare.
        ''' </summary>
        Public Const SEND_GROUP_SCAN As String = "Scan"

        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' Equals the width that DispGroupAbbrNo pads the group number to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        ''' <summary>
        ''' ImageType values. The constructor and SetDefault both choose Icon, together with IconID
        ''' "1".
        ''' </summary>
        Public Const IMAGE_NOTSET As String = "NotSet"

        Public Const IMAGE_ICON As String = "Icon"

        Private myImageType As String

        Private myIconID As String

        ''' <summary>
        ''' WellUse is stored as one of these two strings. IsWellUse converts between them and a
        ''' Boolean.
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Language values. New and reset instances use Other.
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

#End Region

#Region " プロパティ "

        ''' <summary>
        ''' グループ短縮番号
        ''' </summary>
        Public Property GroupAbbrNo() As String
            Get
                Return Me.myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myGroupAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 名称
        ''' </summary>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        ''' <summary>
        ''' 読み仮名
        ''' </summary>
        Public Property Furigana() As String
            Get
                Return Me.myFurigana
            End Get
            Set(ByVal Value As String)
                Me.myFurigana = Value
            End Set
        End Property

        ''' <summary>
        ''' 名称の言語区分
        ''' </summary>
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal Value As String)
                Me.myLanguage = Value
            End Set
        End Property

        ''' <summary>
        ''' 検索キーワード
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal Value As String)
                Me.mySearchKey = Value
            End Set
        End Property

        ''' <summary>
        ''' 良く使う
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal Value As String)
                Me.myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' 送信グループ
        ''' </summary>
        Public Property SendGroup() As String
            Get
                Return Me.mySendGroup
            End Get
            Set(ByVal Value As String)
                Me.mySendGroup = Value
            End Set
        End Property

        ''' <summary>
        ''' 短縮番号リスト
        ''' </summary>
        <XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                ' Serialised as a list of AbbrNo elements, per the XmlArrayItem attribute on this
                ' property.
                Return Me.myAbbrNoList
            End Get
            Set(ByVal Value As Parameter.CAbbrNoList)
                Me.myAbbrNoList = Value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            Get
                ' Drives IsEntry, IsEdited and IsError. Copy carries it over, but Equals does not
                ' compare it.
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' モデル
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Model() As String
            Get
                Return Me.myModel
            End Get
            Set(ByVal Value As String)
                Me.myModel = Value
            End Set
        End Property

        ''' <summary>
        ''' 参照権限情報
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                ' SetDefault resets this object in place, so it must be non-null whenever
                ' SetDefault runs.
                Return Me.myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                Me.myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' アドレスの種類
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return Me.myAddressKind
            End Get
            Set(ByVal Value As String)
                Me.myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' アイコンタイプ
        ''' </summary>
        Public Property ImageType() As String
            Get
                Return Me.myImageType
            End Get
            Set(ByVal Value As String)
                Me.myImageType = Value
            End Set
        End Property

        ''' <summary>
        ''' アイコンID
        ''' </summary>
        Public Property IconID() As String
            Get
                Return Me.myIconID
            End Get
            Set(ByVal Value As String)
                Me.myIconID = Value
            End Set
        End Property

#End Region

#Region " メソッド "

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            MyBase.New()

            '属性初期化

            Me.GroupAbbrNo = ""

            Me.Name = ""

            Me.myFurigana = String.Empty

            Me.myLanguage = Language_Other

            Me.SearchKey = ""

            Me.WellUse = COMMON_OFF

            Me.SendGroup = ""

            ' A fresh list and a fresh ReferLicence give each new instance its own nested objects
            ' for Copy, Equals and SetDefault to call into.
            Me.AbbrNoList = New Parameter.CAbbrNoList

            ' NotRegistered matches none of the cases in IsEntry, IsEdited or IsError, so a new
            ' instance reports False from all of them and from IsExist.
            Me.EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

            Me.Model = Model_Monochrome

            Me.ReferLicence = New Parameter.CReferLicence()

            ' AddressKind starts empty here, whereas SetDefault sets it to "Public".
            Me.myAddressKind = ""

            Me.myImageType = IMAGE_ICON

            Me.myIconID = "1"

        End Sub

        ''' <summary>
        ''' 複製メソッド
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbr

            ' Strings and the EditFlag are assigned directly. AbbrNoList and ReferLicence receive
            ' the results of their own Copy rather than the same object references.
            Dim copyAbbr As New CGroupAbbr()

            With copyAbbr

                .GroupAbbrNo = Me.GroupAbbrNo

                .Name = Me.Name

                .Furigana = Me.Furigana

                .Language = Me.Language

                .SearchKey = Me.SearchKey

                .WellUse = Me.WellUse

                .EditFlag = Me.EditFlag

                .SendGroup = Me.SendGroup

                .AbbrNoList = Me.AbbrNoList.Copy()

                .Model = Me.Model

                .ReferLicence = Me.ReferLicence.Copy()

                .AddressKind = Me.AddressKind

                .ImageType = Me.ImageType

                .IconID = Me.IconID

            End With

            Return copyAbbr

        End Function

        ''' <summary>
        ''' 同一性比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象
        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function [Equals](ByVal objInfo As CGroupAbbr) As Boolean

            ' objInfo and every string field of this instance must be non-null. Fields are
            ' compared in order, and the first difference returns False. EditFlag is not compared,
            ' so two groups that differ only in edit state are equal.
            With objInfo
                If Me.GroupAbbrNo.Equals(.GroupAbbrNo) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.Furigana.Equals(.Furigana) = False Then Return False
                If Me.Language.Equals(.Language) = False Then Return False
                If Me.SearchKey.Equals(.SearchKey) = False Then Return False
                If Me.WellUse.Equals(.WellUse) = False Then Return False
                If Me.SendGroup.Equals(.SendGroup) = False Then Return False
                ' Nested objects are compared through the list's and ReferLicence's own Equals.
                If Me.AbbrNoList.Equals(.AbbrNoList) = False Then Return False
                If Me.Model.Equals(.Model) = False Then Return False
                If Me.ReferLicence.Equals(.ReferLicence) = False Then Return False
                If Me.AddressKind.Equals(.AddressKind) = False Then Return False
                If Me.ImageType.Equals(.ImageType) = False Then Return False
                If Me.IconID.Equals(.IconID) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' 登録されたデータのデフォルトを設定する。
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' True clears the group number and marks the entry NotRegistered. False keeps both, so
            ' the slot keeps its number and edit state while its contents are reset.
            If (_DoInit) Then
                Me.myGroupAbbrNo = ""
                Me.myEditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = ""
            Me.myWellUse = COMMON_OFF
            Me.mySendGroup = ""
            ' The member list is replaced with a new empty one, while ReferLicence below is reset
            ' in place on the existing object.
            Me.myAbbrNoList = New Parameter.CAbbrNoList
            Me.myModel = Model_Monochrome
            Me.myReferLicence.SetDefault()
            ' Unlike the constructor's empty AddressKind, a reset entry gets "Public".
            Me.myAddressKind = "Public"
            Me.myImageType = IMAGE_ICON
            Me.myIconID = "1"
        End Sub

        ''' <summary>
        ''' グループ短縮番号取得（３桁ゼロパディング）
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Example: "7" gives "007" and "42" gives "042". "1234" stays "1234" because
                ' PadLeft never truncates. A non-numeric or empty number gives an empty string.
                If (IsNumeric(Me.myGroupAbbrNo)) Then
                    Return Me.myGroupAbbrNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' 登録されているかを調べる。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean

            ' Registered, Appended and Modified count as present. Any other flag value, such as
            ' Deleted, NotRegistered or the error states, returns False.
            Select Case Me.myEditFlag

                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

                    Return True

            End Select

            Return False

        End Function


        ''' <summary>
        ''' 編集がされているかを調べる。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Modified is both an entry and an edit. Deleted is an edit but not an entry, and
            ' Registered is an entry but not an edit.
            Select Case Me.myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
            End Select

            Return False
        End Function


        ''' <summary>
        ''' 重複エラーかを調べる。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' OnError and OnErrorDuplicate are the error states. Neither IsEntry nor IsEdited
            ' treats them as true.
            Select Case Me.myEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError, _
                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select

            Return False

        End Function

        ''' <summary>
        ''' 存在を調べる。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both predicates. The result is True for present entries and for errored
            ' records, and False for NotRegistered and Deleted.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType

            ' Example: "Scan" gives Scan and "Fax" gives Fax. The constructor's empty string, or
            ' any other text, gives DoNotCare.
            Select Case Me.mySendGroup

                Case SEND_GROUP_SCAN

                    Return Common.CEnumDefine.SendGroupType.Scan

                Case SEND_GROUP_FAX

                    Return Common.CEnumDefine.SendGroupType.Fax

                Case Else

                    Return Common.CEnumDefine.SendGroupType.DoNotCare

            End Select

        End Function

        ''' <summary>
        ''' スキャングループ判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' Goes through WhatIsMySendGroup, so only the exact string "Scan" makes this True.
            If Me.WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ファックスグループ判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType

            Dim targetModel As Common.CEnumDefine.TargetModelType

            ' Monochrome and Color map directly. Any other string returns targetModel, which is
            ' never assigned, so the caller receives the zero value of TargetModelType.
            Select Case Me.myModel

                Case Model_Monochrome

                    Return Common.CEnumDefine.TargetModelType.Monochrome

                Case Model_Color

                    Return Common.CEnumDefine.TargetModelType.Color

                Case Else

                    Return targetModel

            End Select

        End Function


#End Region

#Region " Pkg "

        ''' <summary>
        ''' Shared by all instances and filled once by the shared constructor. Its order defines the
        ''' header columns and must match the order in which GetPackageDataRecord appends values.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection

        ''' <summary>
        ''' coc data name を設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()

            ' The fourteen names here pair one to one with the fourteen tab-separated values in
            ' GetPackageDataRecord. Adding or moving a column means changing both places.
            m_PackageDataName.Add("GroupNo")                '0
            m_PackageDataName.Add("Name")                   '1
            m_PackageDataName.Add("SendGroup")              '2
            m_PackageDataName.Add("UseReferLicence")        '3
            m_PackageDataName.Add("ReferGroupNo")           '4
            m_PackageDataName.Add("ReferPossibleLevel")     '5
            m_PackageDataName.Add("AbbrNoList")             '6
            m_PackageDataName.Add("AddressKind")            '7
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")

            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")

        End Sub


        ''' <summary>
        ''' 資格のレコードのヘッダを取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String

            Dim result As StringBuilder = New StringBuilder

            ' Every name except the last is followed by a tab, so the header has no trailing tab.
            ' The list is never empty here because the shared constructor fills it.
            For ipos As Integer = 0 To (m_PackageDataName.Count - 2)
                result.Append(m_PackageDataName(ipos) + vbTab)
            Next

            'Last
            result.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return result.ToString()


        End Function

        ''' <summary>
        ''' 資格のレコードを取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String

            Dim result As StringBuilder = New StringBuilder

            result.Append(GroupAbbrNo + vbTab)                 '0
            result.Append(Name + vbTab)                        '1
            ' The send-group column is always the literal "Send", not the SendGroup property.
            result.Append("Send" + vbTab)                      '2

            ' The three reference-permission columns come from ReferLicence, which must be
            ' non-null here.
            result.Append(ReferLicence.UseReferLicence + vbTab)      '3
            result.Append(ReferLicence.ReferGroupNo + vbTab)         '4
            result.Append(ReferLicence.ReferPossibleLevel + vbTab)   '5

            Dim buf As StringBuilder = New StringBuilder

            ' Joins member numbers with colons and no trailing colon. Example: items "5", "12" and
            ' "30" give "5:12:30". A single item gives just that item, and an empty list gives an
            ' empty column.
            For ipos As Integer = 0 To (Me.AbbrNoList.Count - 2)
                buf.Append(AbbrNoList(ipos) + ":")
            Next

            If (Me.AbbrNoList.Count > 0) Then
                buf.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If

            result.Append(buf.ToString)                        '6
            result.Append(vbTab)
            ' The address-kind column is always "Public", whatever AddressKind holds.
            result.Append("Public" + vbTab)                        '7
            result.Append(ImageType + vbTab)

            ' IconID gets no tab of its own; the next append adds the separator.
            result.Append(IconID)

            result.Append(vbTab)
            result.Append(SearchKey + vbTab)
            result.Append(WellUse + vbTab)
            result.Append(Furigana + vbTab)
            ' Language is the last column and, like the header, has no trailing tab.
            result.Append(Language)

            Return result.ToString()

        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML. The string WellUse property carries
        ''' the serialised value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Reading writes Off into the backing field when WellUse is Nothing or empty. A
                ' read can therefore change what WellUse, Equals and GetPackageDataRecord see
                ' afterwards.
                If (String.IsNullOrEmpty(Me.myWellUse)) Then
                    Me.myWellUse = COMMON_OFF
                End If

                ' Only the exact ordinal string "On" is True. Any other value, such as "on" or
                ' "Off", is False.
                If (Me.myWellUse.Equals(COMMON_ON)) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writing always stores one of the two canonical strings, On or Off.
                If (value) Then
                    Me.myWellUse = COMMON_ON
                Else
                    Me.myWellUse = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
