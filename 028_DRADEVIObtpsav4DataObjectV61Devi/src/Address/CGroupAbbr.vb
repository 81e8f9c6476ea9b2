Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common

Namespace Address
''' <summary>
''' convIXÌOàÜîñðÛ·ï
''' </summary>
''' <remarks>
''' > 2007/04/03
'''  Copyåp¡Ç∏Op Âq
''' </remarks>
''' <history>
'''   Create 2007/09/28
''' </history>
<XmlType(TypeName:="GroupAbbr")> Public Class CGroupAbbr

#Region "Ø"

	''' <summary>f«ñP</summary>
	''' <remarks></remarks>
	Public Const Model_Monochrome As String = "Monochrome"

	''' <summary>f«ñQ</summary>
	''' <remarks></remarks>
    Public Const Model_Color As String = "Color"

	''' <remarks>XLöØ</remarks>
	Public Const SEND_GROUP_SCAN As String = "Scan"
	''' <remarks>bwöØ</remarks>
	Public Const SEND_GROUP_FAX As String = "Fax"

	''' <summary>
	''' |CitHgèán
	''' </summary>
	''' <remarks></remarks>
	Public Const LENGTH_NUMBER As Integer = 3
	''' <remarks>æ¦îñÝè</remarks>
	Public Const IMAGE_NOTSET = "NotSet"
	''' <remarks>ACRîñÝè</remarks>
	Public Const IMAGE_ICON = "Icon"
	''' <summary>BooleanlÅÍ»¢¡Çê</summary>
	''' <remarks></remarks>
	Public Const COMMON_ON As String = "On"
	''' <summary>BooleanlÅÍ»¢¡Çê</summary>
	''' <remarks></remarks>
	Public Const COMMON_OFF As String = "Off"
	''' <summary>ú{,úÊR`,p</summary>
	''' <remarks></remarks>
	Public Const Language_Zh_Cn As String = "Zh_Cn"
	''' <summary>ú{,úÊR`,p</summary>
	''' <remarks></remarks>
	Public Const Language_Other As String = "Other"

#End Region

	''' <summary>
	''' Ö 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Private myGroupAbbrNo As String = "" ' Ô

	''' <summary>
	''' 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Private myName As String = ""

	''' <summary>
	''' 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Private myFurigana As String = String.Empty

	''' <summary>
	''' 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Private myLanguage As String = CGroupAbbr.Language_Other

	''' <summary>
	''' õ©¨ÔÌ 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Private mySearchKey As String = ""

	''' <summary>
	''' æÊ\¦zèî
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Private myWellUse As String = CGroupAbbr.COMMON_OFF

	''' <summary>
	''' M®
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Private mySendGroup As String = ""

	''' <summary>
	''' Aggregation ×üAbbrNo
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Private myAbbrNoList As CAbbrNoList = New CAbbrNoList()

	''' <summary>
	''' 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

	''' <summary>
	''' fèñ
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2009/03/18 
	''' </history>
    Private myModel As String = CGroupAbbr.Model_Monochrome

    Private myReferLicence As CReferLicence = New CReferLicence()

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Private myAddressKind As String = ""

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Private myImageType As String = CGroupAbbr.IMAGE_ICON

    ''' <summary>
    ''' æøŸè
    ''' </summary>
    ''' <remarks></remarks>
    Private myIconID As String = "1"

	''' <summary>
	''' ZeÌRs[
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function Copy() As CGroupAbbr
		Dim ret As New CGroupAbbr

        ' AbbrNoList and ReferLicence are copied through their own Copy so the result shares
        ' neither object; EditFlag is carried over unchanged.
        With ret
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
            .ReferLicence = Me.ReferLicence.Copy()
            .AddressKind = Me.AddressKind
            .ImageType = Me.ImageType
            .IconID = Me.IconID
        End With
        Return ret
    End Function


	''' <summary>
	''' On»¿ (Þ¿ à_)
	''' </summary>
	''' <param name="objInfo">r .NET Object </param>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
		' objInfo and every compared string must be non-Nothing, since each test calls Equals on
		' this instance's value. EditFlag is not compared, so a Registered and a Modified entry
		' with the same data are equal.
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

    ''' <summary>
    ''' ^f
    ''' </summary>
    ''' <param name="_DoInit">trueÈç Ö |CitHg â¡/ÏXtOðú»·é</param>
    ''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Sub SetDefault(ByVal _DoInit As Boolean)
		' With _DoInit False the group number and EditFlag survive, so only the content of the
		' slot is cleared.
		If _DoInit Then
            Me.myGroupAbbrNo = "" ' Ô
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End If
        Me.myName = ""
        Me.myFurigana = String.Empty
        Me.myLanguage = CGroupAbbr.Language_Other
        Me.mySearchKey = ""
        Me.myWellUse = CGroupAbbr.COMMON_OFF
        Me.mySendGroup = "" ' Default
        ' Çívúí
        Me.myAbbrNoList = New CAbbrNoList()


        ' fèñ
        Me.myModel = CGroupAbbr.Model_Monochrome

        ' Newt
        Me.myReferLicence.SetDefault()

        ' After a reset AddressKind is "Public", while a newly constructed entry starts with an
        ' empty AddressKind. AbbrNoList above is replaced by a new list but ReferLicence is reset
        ' in place, so an outside reference to the old list no longer follows this entry while one
        ' to ReferLicence still does.
        Me.myAddressKind = "Public"

        ' æø
        Me.myImageType = CGroupAbbr.IMAGE_ICON
        Me.myIconID = "1"

    End Sub

	''' <summary>
	''' Ôì\¦pó
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	<System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property DispGroupAbbrNo() As String
		Get
			' Non-numeric or empty numbers display as empty; numeric ones are left-padded with
			' zeros to three characters, e.g. "7" gives "007" and "1234" stays "1234".
			If IsNumeric(myGroupAbbrNo) Then
				Return myGroupAbbrNo.PadLeft(3, "0")
			Else
				Return ""
			End If
		End Get
	End Property

	''' <summary>
	''' ÛÌ¶Ý
	''' </summary>
	''' <returns>ÛªR^/ZÌêæª­ àÌ</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function IsEntry() As Boolean
		' Registered, Modified and Appended count as entries; Deleted, NotRegistered and the error
		' states do not.
		Select Case myEditFlag
			Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
				Return True
			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' ÛÌ¶Ý
	''' </summary>
	''' <returns>ÛªI/ZÌêî¢êÎ True</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function IsEdited() As Boolean
		' Deleted counts as an edit though it is not an entry; Registered alone is not an edit.
		Select Case myEditFlag
			Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
				Return True
			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' G[ÛÕÌ¶Ý
	''' </summary>
	''' <returns>G[ÛÕ¾Á½ç True</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function IsError() As Boolean
		Select Case myEditFlag
			Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
				Return True
			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' ÛÌ¶Ý
	''' </summary>
	''' <returns>ÛªIæª­ àÌG[ÛÕðÜ</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function IsExist() As Boolean
        ' True for Registered, Modified, Appended, OnError and OnErrorDuplicate; False for
        ' NotRegistered and Deleted.
        Return Me.IsEntry Or Me.IsError
    End Function

    ''' <summary>
    ''' M® ³Ê
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    '''   Create 2007/09/28
    ''' </history>
    Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType

        With WhatIsMySendGroup
            ' Exact match on "Scan" or "Fax"; any other value, including the empty default, gives
            ' DoNotCare.
            Select Case mySendGroup

                Case CGroupAbbr.SEND_GROUP_SCAN
                    Return CEnumDefine.SendGroupType.Scan
                Case CGroupAbbr.SEND_GROUP_FAX
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End With
    End Function

    ''' <summary>
    ''' M®æªåX~Ü·é©
    ''' </summary>
    ''' <returns>æª³Åå¢ Scan</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function IsSendGroupScan() As Boolean
        If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' M®æªåbwÜ·é©
    ''' </summary>
    ''' <returns>æª³Åå¢ Fax</returns>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function IsSendGroupFax() As Boolean
        If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
	''' ÎÛfæª 
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
        With WhatIsMyTargetModel
            ' Only "Monochrome" and "Color" are mapped to a model type.
            Select Case myModel
                Case Model_Monochrome
                    Return CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End With
    End Function

    ''' <summary>
    ''' p|Nbg·éf[^ÌwbÌc[} p|PbW
    ''' </summary>
    ''' <remarks>!!! ñÅ·!!!ß¼é©! !</remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' This order is the column order of the export. GetPackageDataRecord writes its fields in the
    ''' same order, so both must change together.
    ''' </summary>
    Shared Sub New()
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
    ''' wb_p|Nbg·é©R}ðtÖ·é
    ''' </summary>
    ''' <remarks>
    ''' u peekì ^u ÌÙ÷À è\ùÌ Þ¿ íû_v ÆíêÄ¢é
    '''  ÊèÌAëòlÌÞb to_string
    ''' </remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
    Public Shared Function GetPackageHeader() As String
        Dim ret As New StringBuilder
        ' Every name but the last is followed by a tab, so there is no trailing tab: the 14 names
        ' give 13 tabs.
        For index As Integer = 0 To m_PackageDataName.Count - 2
            ret.Append(m_PackageDataName(index) & ControlChars.Tab)

        Next
        ret.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return ret.ToString
    End Function

    ''' <summary>
    ''' þÌZÌêð Llððæ¾·é 
    ''' </summary>
    ''' <function>
    '''  1. }ßÄlðæ¾·é
    ''' </function>
    ''' <remarks>
    ''' u peekì ^u ÌÙ÷À è\ùÌ Þ¿ íû_v ÆíêÄ¢é
    '''  ÊèÌAëòlÌÞb to_string
    ''' </remarks>
	''' <history>
	'''   Create 2007/09/28
	''' </history>
	Public Function GetPackageDataRecord() As String
		Dim str As New StringBuilder

		' Writes exactly 14 tab-separated fields matching GetPackageHeader. The third field is
		' always "Send" and the eighth always "Public", whatever SendGroup and AddressKind hold. A
		' tab inside any value would shift the following columns.
		str.Append(GroupAbbrNo & ControlChars.Tab)			' Group No
		str.Append(Name & ControlChars.Tab)					' Group Name
		' Send ÓÅC ×¿íª©M îñn Aúè îñnð§Û
		str.Append("Send" & ControlChars.Tab)				' Group Type

        str.Append(Me.ReferLicence.UseReferLicence & ControlChars.Tab)
        str.Append(Me.ReferLicence.ReferGroupNo & ControlChars.Tab)
        str.Append(Me.ReferLicence.ReferPossibleLevel & ControlChars.Tab)

        ' AbbrNo pX^
        Dim tmp As New StringBuilder
        ' Numbers are joined by colons with none after the last, e.g. 1, 5 and 12 give "1:5:12";
        ' an empty list leaves the field empty.
        For index As Integer = 0 To AbbrNoList.Count - 2
            tmp.Append(AbbrNoList(index) & ":")
        Next
        If AbbrNoList.Count > 0 Then
            tmp.Append(AbbrNoList(AbbrNoList.Count - 1))
        End If
        str.Append(tmp.ToString)
        str.Append(ControlChars.Tab)

        ' Group AdressKind
        str.Append("Public" & ControlChars.Tab)


        str.Append(Me.ImageType & ControlChars.Tab)

        str.Append(Me.IconID)

        str.Append(ControlChars.Tab)

        str.Append(Me.SearchKey & ControlChars.Tab)

        str.Append(Me.WellUse & ControlChars.Tab)

        str.Append(Me.Furigana & ControlChars.Tab)
        str.Append(Me.Language)
        Return str.ToString
    End Function


    ''' <summary>
    ''' æÊ\¦zèî
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    '''   Create 2007/09/28
    ''' </history>
    <XmlIgnore()> Public Property IsWellUse() As Boolean
        Get
            ' The getter writes back: a Nothing or empty WellUse becomes "Off". Only the exact
            ' text "On" reads as True.
            If String.IsNullOrEmpty(Me.myWellUse) Then Me.myWellUse = CGroupAbbr.COMMON_OFF
            If Me.myWellUse.Equals(CGroupAbbr.COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                Me.myWellUse = CGroupAbbr.COMMON_ON
            Else
                Me.myWellUse = CGroupAbbr.COMMON_OFF
            End If
        End Set
    End Property

#Region "Property Äpp"
    ''' <summary>Ö 3Ê¸ \Ý­</summary>
    ''' <remarks></remarks>
    Public Property GroupAbbrNo() As String
        Get
            Return Me.myGroupAbbrNo
        End Get
        Set(ByVal Value As String)
          Me.myGroupAbbrNo = Value
        End Set
    End Property

    ''' <summary>>Is GroupInf Ëöé¾Ê </summary>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal Value As String)
            Me.myName = Value
        End Set
    End Property

    ''' <summary>Is GroupInf Ëöé¾Ê </summary>
    ''' <remarks></remarks>
    Public Property Furigana() As String
        Get
            Return Me.myFurigana
        End Get
        Set(ByVal Value As String)
            Me.myFurigana = Value
        End Set
    End Property

    ''' <summary>>Is GroupInf Ëöé¾Ê </summary>
    ''' <remarks></remarks>
    Public Property Language() As String
        Get
            Return Me.myLanguage
        End Get
        Set(ByVal Value As String)
            Me.myLanguage = Value
        End Set
    End Property
    ''' <summary>Is GroupInf Ëöé¾Ê </summary>
    ''' <remarks></remarks>
    Public Property SearchKey() As String
        Get
            Return Me.mySearchKey
        End Get
        Set(ByVal Value As String)
            Me.mySearchKey = Value
        End Set
    End Property
    Public Property WellUse() As String
        Get
            Return Me.myWellUse
        End Get
        Set(ByVal Value As String)
            Me.myWellUse = Value
        End Set
    End Property
    ''' <summary>>Is GroupInf Ëöé¾Ê </summary>
    ''' <remarks></remarks>
    Public Property SendGroup() As String
        Get
            Return Me.mySendGroup
        End Get
        Set(ByVal Value As String)
            Me.mySendGroup = Value
        End Set
    End Property

    ''' <summary>>Is GroupInf Ëöé¾Ê </summary>
    ''' <remarks></remarks>
    <XmlArrayItem("AbbrNo")> Public Property AbbrNoList() As CAbbrNoList
        Get
            Return Me.myAbbrNoList
        End Get
        Set(ByVal Value As CAbbrNoList)
            Me.myAbbrNoList = Value
        End Set
    End Property

    ''' <summary>û SÆ 1 </summary>
    ''' <remarks></remarks>
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return Me.myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            Me.myEditFlag = Value
        End Set
    End Property


    ''' <summary>Contact ÌÊ 800ÊEÖæ¾É</summary>
    ''' <remarks></remarks>
    Public Property Model() As String
        Get
            Return Me.myModel
        End Get
        Set(ByVal Value As String)
            Me.myModel = Value
        End Set
    End Property

    ''' <summary>>Is GroupInf Ëöé¾Ê </summary>
    ''' <remarks></remarks>
    Public Property ReferLicence() As CReferLicence
        Get
            Return Me.myReferLicence
        End Get
        Set(ByVal Value As CReferLicence)
          Me.myReferLicence = Value
        End Set
    End Property


    ''' <summary>AddressKind</summary>
    ''' <remarks></remarks>
    Public Property AddressKind() As String
        Get
            Return Me.myAddressKind
        End Get
        Set(ByVal Value As String)
            Me.myAddressKind = Value
        End Set
    End Property

    ''' <summary>æø</summary>
    ''' <remarks></remarks>
    Public Property ImageType() As String
        Get
            Return Me.myImageType
        End Get
        Set(ByVal Value As String)
            Me.myImageType = Value
        End Set
    End Property

    ''' <summary></summary>
    ''' <remarks></remarks>
    Public Property IconID() As String
        Get
            Return Me.myIconID
        End Get
        Set(ByVal Value As String)
            Me.myIconID = Value
        End Set
    End Property
#End Region

End Class
End Namespace
