' Holds one group abbreviation entry: its number, display name, reading, language, search key, an
' On/Off well-use flag, send group, the AbbrNo values it contains, an edit flag, target model,
' referral licence, address kind and icon settings. The edit flag drives the state queries:
' IsEntry, IsEdited and IsError, with IsExist combining the first and third. The string fields
' SendGroup and Model are mapped to enums by exact match. A shared list of column names and
' GetPackageDataRecord together produce tab-separated header and data rows whose columns must stay
' in the same order. SetDefault resets the contents and, on request, also the number and edit
' flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Collections


Namespace Address
    ''' <summary>
    ''' å|äªåƒÇÃèÓïÒÇï€éùÇ∑ÇÈÉNÉâÉXÅB
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

        ''' <summary>å|äQåƒî‘çÜ</summary>
        Private myGroupAbbrNo As String = ""
        ''' <summary>å|äQåƒñºèÃ</summary>
        Private myName As String = ""
        ''' <summary>ÉtÉäÉKÉi</summary>
        Private myFurigana As String = String.Empty
        ''' <summary>åæåÍÉRÅ[Éh</summary>
        Private myLanguage As String = Language_Other
        ''' <summary>íTçıÉZÉ{É^ÉìÅiÉVÉÖÅ[ÉeÉBÅjê›íË</summary>
        Private mySearchKey As String = ""
        ''' <summary>ã}âÆÉ{É^ÉìÉLÅ[</summary>
        Private myWellUse As String = COMMON_OFF
        ''' <summary>ëóêMÇªÇÃëº</summary>
        Private mySendGroup As String = ""
        ''' <summary>ì¸ÇÈî‘çÜ</summary>
        Private myAbbrNoList As New CAbbrNoList
        ''' <summary>ç€èëæç€ë</summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>ëŒè€ã@éÌ</summary>
        Private myModel As String = Model_Monochrome
        ''' <summary>Ç¶ÇñÄçş</summary>
        Private myReferLicence As New CReferLicence
        ''' <summary>ëóêMêÊÇÃéÌï Private ,Public</summary>
        Private myAddressKind As String = ""
        ''' <summary>ÉCÉÅÅ[ÉWéÌï:Icon,NotSet</summary>
        Private myImageType As String = IMAGE_ICON
        ''' <summary>ÉAÉCÉRÉìNO</summary>
        Private myIconID As String = "1"

        ''' <summary>
        ''' WhatIsMyTargetModel matches Model against these two strings exactly. Monochrome is also
        ''' the field default.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        ''' <summary>
        ''' SendGroup values recognised by WhatIsMySendGroup. Any other value, including "", maps to
        ''' DoNotCare.
        ''' </summary>
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Minimum width used when DispGroupAbbrNo zero-pads a numeric group number.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3
        ''' <summary>
        ''' ImageType values. SetDefault and the field initialiser both use Icon.
        ''' </summary>
        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"
        ''' <summary>
        ''' WellUse stores these strings. IsWellUse maps only an exact "On" to True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' Default for the Language field and the value SetDefault restores.
        ''' </summary>
        Public Const Language_Other As String = "Other"

#Region "âñçÈ(PropertyêÿÇËèoÇµ)"
        ''' <summary>å|äQåƒî‘çÜ</summary>
        Public Property GroupAbbrNo() As String
            Get
                GroupAbbrNo = myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property
        ''' <summary>å|äQåƒñºèÃ</summary>
        Public Property Name() As String
            Get
                Name = myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        ''' <summary>ÉtÉäÉKÉi</summary>
        Public Property Furigana() As String
            Get
                Furigana = myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property
        ''' <summary>åæåÍÉRÅ[Éh</summary>
        Public Property Language() As String
            Get
                Language = myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        ''' <summary>êVãKí«â¡çœÇ›</summary>
        Public Property SearchKey() As String
            Get
                SearchKey = mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        ''' <summary>ã}âÆÉ{É^ÉìÉLÅ[</summary>
        Public Property WellUse() As String
            Get
                WellUse = myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>ëóêMÇªÇÃëº</summary>
        Public Property SendGroup() As String
            Get
                SendGroup = mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property
        ''' <summary>ì¸ÇÈî‘çÜ</summary>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As CAbbrNoList
            Get
                ' The getter returns the held list itself, so callers that add to it change this
                ' entry. In XML, each element is written as AbbrNo.
                AbbrNoList = myAbbrNoList
            End Get
            Set(ByVal Value As CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property
        ''' <summary>ç€èëæç€ë</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' A new instance starts as NotRegistered, which IsEntry, IsEdited and IsError all
                ' report as False.
                EditFlag = myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>ëŒè€ã@éÌ</summary>
        Public Property Model() As String
            Get
                Model = myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property
        ''' <summary>Ç¶ÇñÄçş</summary>
        Public Property ReferLicence() As CReferLicence
            Get
                ReferLicence = myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property
        ''' <summary>ëóêMêÊÇÃéÌï Private ,Public</summary>
        Public Property AddressKind() As String
            Get
                AddressKind = myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property
        ''' <summary>ÉCÉÅÅ[ÉWéÌï:Icon,NotSet</summary>
        Public Property ImageType() As String
            Get
                ImageType = myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property
        ''' <summary>ÉAÉCÉRÉìNO</summary>
        Public Property IconID() As String
            Get
                IconID = myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property

#End Region
        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^ÅB
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ICopyPastableÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉCÉìÉXÉ^ÉìÉXÅB</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbr
            ' Scalar and string members are assigned directly, while the list and licence objects
            ' come from their own Copy. EditFlag is copied along with the content.
            Dim buf As New CGroupAbbr
            With buf
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                ' The copy takes a list from AbbrNoList.Copy instead of sharing this entry's list
                ' reference.
                .AbbrNoList = Me.AbbrNoList.Copy()
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy()
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Copy = buf
        End Function

        ''' <summary>
        ''' çXêVÉÅÉcÉãÉ}å|äQì¡æŒÉ}ÉXÉ^ÉfÅ[É^ÇÃç\ë¢ëÃÇÃçÌèúéûÇÃèÛë‘à¯Ç´åpÇé¿åªÇ∑ÇÈÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <param name="_DoInit"></param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the group number and edit flag survive. The entry keeps its
            ' number and state while its contents return to defaults.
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
            ' The list is replaced rather than cleared, so any caller still holding the old list
            ' keeps its old contents.
            myAbbrNoList = New CAbbrNoList
            '20070117 DefaultÇPublicÇ…ïœçX
            myModel = Model_Monochrome
            ' Unlike the list, the licence object is kept and reset in place, so outside
            ' references to it see the reset.
            myReferLicence.SetDefault()
            ' A freshly constructed object has AddressKind "", but after SetDefault it is
            ' "Public", so the two compare unequal in Equals.
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"

        End Sub

        ''' <summary>
        ''' 0óìâßwÇµÇΩç\ë¢ëÃÇÃì‡ïíÇÃåƒî‘çÜÇìäópÇ∑ÇÈÅB
        ''' </summary>
        ''' <value></value>
        ''' <returns>ê≥èÌÇ»çsÇ≥ÇÍÇΩÇÁåƒî‘çÜ,à´ÇëŒçÙÇ∑ÇÈA"GroupAbbrNo"ÇÃç\ë¢ëÃê›íËÇ™à´Ç¢ÇÊÇ§Ç»ã@éÌÇ©ÇÁå∆ÇÈ</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' A numeric number is left-padded with zeros to three characters: "7" gives "007",
                ' while "1234" stays "1234" because PadLeft never truncates. Non-numeric text such
                ' as "A1", an empty string or Nothing gives "".
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, CType("0", Char))
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' ì¸â¡åÀÇÁtÉâÉOÇÃèÛë‘Ç≈Ç†ÇÈÇ©Çï‘Ç∑ÅB
        ''' Modifiedà»çáÅAAppendedà»çáÅARegisteredà»çáÇ≈ÉtÉâÉOÇ™ê›íËÇ≥ÇÍÇƒÇ¢ÇƒÇ‡ì¸â¡ÇÊÇ§
        ''' ÅiÉ_ÉuÉäÇÃèÍçáÇ…çÌèúÇ∑ÇÈÇ©Ç«Ç§Ç©îªí fDelete_Duplication()ÇéQè∆Åj
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Only Modified, Appended and Registered count as entries. Deleted, NotRegistered, the
            ' error states and any other flag return False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        ''' ïœçXÉtÉâÉOÇ™ON(ïœçX,ì¸â¡,çÌèú)Ç≥ÇÍÇƒÇ¢ÇÈÇ©Çï‘Ç∑ÅB
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited here, while Registered does not. This is the reverse of how
            ' IsEntry treats those two states.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ÉGÉâÅ[èÛë‘Ç≈Ç†ÇÈÇ©Çï‘Ç∑ÅB
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error flags, OnError and OnErrorDuplicate, count. IsExist relies on this to
            ' include error entries.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ÉGÉâÅ[èÛë‘ÇÕä‹Ç‹Ç»Ç¢ÅAì¸â¡Ç‹ÇΩÇÕí«â¡ÇÃågâ§åÀèÛë‘Ç≈Ç†ÇÈÇ©Çï‘Ç∑ÅB
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. Neither call has side effects, so the result is the same as
            ' with OrElse: True for any entry state or error state.
            Return Me.IsEntry Or Me.IsError()
        End Function

        ''' <summary>
        ''' ÇÊÇËìÆìIÇ»ëóêMêÊÇÃå|äQํÕÇãÅÇﬂÇÈìÆçÏÇíç∞Ç∑ÇÈÅB
        ''' </summary>
        ''' <returns>åƒÇ—èoÇµå≥ÇÃÉIÉuÉWÉFÉNÉgÇÕÅAé©ï™ÇÃå|äQํÕÇÃèÓïÒÇï€éùÇµÇƒÇ®ÇËÅAÇªÇÍÇ™Ç»ÇÒÇ»ÇÃÇ©é„Ç…èÓïÒÇóvãÅÇ∑ÇÈ</returns>
        ''' <remarks>Ç±ÇÍà»â∫Ç©ÇÁDataObjectNGÇÃÉNÉâÉXÇ'teÇΩãLèq,967(êVÉfÅ[É^Å@åœÏÕ)Ç‹Ç≈ç≈å„Ç…í«â¡Ç≥ÇÍÇΩãLèq</remarks>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' The match is case-sensitive, so "scan" or "" maps to DoNotCare.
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
        ''' ëóêMÉOÉãÅ[ÉvÇ™ÉXÉLÉÉÉìÇ‡ÇµÇ≠ÇÕÉXÉLÉÉÉìï@ÇïÒÇ∑ÇÈ
        ''' </summary>
        ''' <returns>ÉXÉLÉÉÉìÇÃèÍçáTrue</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' True only when SendGroup is exactly "Scan".
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ëóêMÉOÉãÅ[ÉvÇ™FaxÇ‡ÇµÇ≠ÇÕFaxÇì`ÇΩÇ¶ÇÈ
        ''' </summary>
        ''' <returns>FaxÇÃèÍçáTrue</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            ' True only when SendGroup is exactly "Fax".
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Ç»Ç…ÇÊÇËóòópÉåÉxÉãÇÃá„ÇËÇë‚ÇÎïÊÇìäÇ∑ÇÈÇÃÇ©Çï‘Ç∑
        ''' </summary>
        ''' <value></value>
        ''' <returns>Ç»Ç…ÇÊÇËóòópÉåÉxÉãÇÃá„ÇËÇë‚ÇÎïÊÇì¡íËÇÒÇ»ÉJÉâÅ[,ÉÇÉmÉNÉçì¡íË,ÇªÇÃëº,ÇÃÇ»ÇÒÇΩÇ≈îªíËÇµï‘çs</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' No Case Else: for any Model other than the two constants, the function ends without
            ' a Return and yields the default value of TargetModelType, which is numeric zero.
            Select Case Me.myModel
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function

        ''' <summary>ÉpÉbÉPî≈Ç≈ìoò^Ç≥ÇÍÇƒÇ¢ÇÈ/ÇÊÇ§Ç∆Ç∑ÇÈÉfÅ[É^ÇÃÉpÉbÉPÅ[ÉWÉwÉbÉ_Åi\•Å|\•Å|êÁã«ÅjÇ∆ÇµÇƒä«óùÇ∑ÇÈÉRÉåÉNÉVÉáÉìÅB</summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Runs once before the first shared use. The order of these 14 names, indexes 0 to 13, is
        ''' the column order that GetPackageDataRecord must follow.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
            m_PackageDataName.Add("GroupNo") '0
            m_PackageDataName.Add("Name") '1
            m_PackageDataName.Add("SendGroup") '2
            m_PackageDataName.Add("UseReferLicence") '3
            m_PackageDataName.Add("ReferGroupNo") '4
            m_PackageDataName.Add("ReferPossibleLevel") '5
            m_PackageDataName.Add("AbbrNoList") '6
            m_PackageDataName.Add("AddressKind") '7
            m_PackageDataName.Add("ImageType") '8
            m_PackageDataName.Add("IconID") '9

            m_PackageDataName.Add("SearchKey") '10
            m_PackageDataName.Add("WellUse") '11
            m_PackageDataName.Add("Furigana") '12
            m_PackageDataName.Add("Language") '13
        End Sub
        Public Shared Function GetPackageHeader() As String
            Dim sb As New System.Text.StringBuilder
            Dim i As Integer = 0
            ' Every name except the last is followed by a tab, and the last is appended bare. The
            ' 14 names become one line with 13 tabs and no trailing tab.
            For i = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function
        ''' <summary>
        ''' ÉpÉbÉPÅ[ÉWÉfÅ[É^â˚
        ''' </summary>
        ''' <returns></returns>
        Public Function GetPackageDataRecord() As String

            ' Columns are appended in the same order as the shared header names, ending with
            ' Language and no trailing tab, so each record has 14 fields.
            Dim sb As New System.Text.StringBuilder
            sb.Append(Me.GroupAbbrNo & vbTab)
            sb.Append(Me.Name & vbTab)
            ' The SendGroup column always holds the literal "Send", not the mySendGroup value.
            sb.Append("Send" & vbTab)
            sb.Append(Me.ReferLicence.UseReferLicence & vbTab)
            sb.Append(Me.ReferLicence.ReferGroupNo & vbTab)
            sb.Append(Me.ReferLicence.ReferPossibleLevel & vbTab)
            Dim sb_abbr As New System.Text.StringBuilder
            ' Members are joined with ":" and no trailing separator, so ["1", "5", "9"] gives
            ' "1:5:9". The Count > 0 check makes an empty list produce an empty column.
            For i As Integer = 0 To AbbrNoList.Count - 2
                sb_abbr.Append(AbbrNoList(i) & ":")
            Next
            If AbbrNoList.Count > 0 Then
                sb_abbr.Append(AbbrNoList(AbbrNoList.Count - 1))
            End If
            sb.Append(sb_abbr.ToString)
            sb.Append(vbTab)
            ' The AddressKind column always holds the literal "Public", whatever AddressKind
            ' contains.
            sb.Append("Public" & vbTab)
            sb.Append(Me.ImageType & vbTab)
            sb.Append(Me.IconID)
            ' This tab closes the IconID column before the four later columns, SearchKey through
            ' Language.
            sb.Append(vbTab)

            sb.Append(Me.SearchKey & vbTab)
            sb.Append(Me.WellUse & vbTab)
            sb.Append(Me.Furigana & vbTab)
            sb.Append(Me.Language)
            Return sb.ToString
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Reading the property writes Off back into the field when it is Nothing or "".
                ' After a read, WellUse itself no longer returns the empty value.
                If String.IsNullOrEmpty(myWellUse) Then
                    myWellUse = COMMON_OFF
                End If
                If myWellUse.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter only ever stores On or Off, so values set this way always match the
                ' strings that IsWellUse checks.
                If value Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' îÒîpé~ÉÅÉ\ÉbÉhÅB
        ''' Ç∑Ç◊ÇƒÇÃÉÅÉìÉoÇîÒîpé~ÇONÇ∆Ç∑ÇÈÅB
        ''' </summary>
        ''' <returns>YESÇ»ÇÁTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            ' EditFlag is not compared, so two entries that differ only in edit state are equal.
            ' objInfo must be non-null, and every string property on this side must be non-null
            ' for its Equals call.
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

    End Class

End Namespace
