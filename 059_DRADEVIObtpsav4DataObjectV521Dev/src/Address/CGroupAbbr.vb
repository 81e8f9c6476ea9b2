' Models one group address-book entry: a group number, Name, Furigana, language, member address
' numbers, reference licence and display image, plus an EditFlag that tracks whether the entry is
' registered, edited or in error. Callers fill it through its properties, reset it with
' SetDefault, duplicate it with Copy and compare contents with Equals. The shared column list and
' GetPackageDataRecord turn the entry into one tab-separated line whose fields line up by position
' with GetPackageHeader's header. IsEntry, IsEdited and IsError read only EditFlag, while
' WhatIsMySendGroup, WhatIsMyTargetModel and IsWellUse map string fields to enums or a Boolean.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter


Namespace Address

    <XmlType("GroupAbbr")> Public Class CGroupAbbr

    '### Constant
    Public Const Model_Monochrome As String = "Monochrome"
    Public Const Model_Color As String = "Color"

    ''' <summary>
    ''' Values of SendGroup that WhatIsMySendGroup recognises; any other string maps to DoNotCare.
    ''' </summary>
    Public Const SEND_GROUP_SCAN As String = "Scan"
    Public Const SEND_GROUP_FAX As String = "Fax"

    ''' <summary>
    ''' Width to which DispGroupAbbrNo pads numeric group numbers.
    ''' </summary>
    Public Const LENGTH_NUMBER As Integer = 3

    Public Const IMAGE_NOTSET As String = "NotSet"
    Public Const IMAGE_ICON As String = "Icon"

    ''' <summary>
    ''' WellUse is meant to hold one of these two strings; IsWellUse treats anything except
    ''' COMMON_ON as off.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    Public Const Language_Zh_Cn As String = "Zh_Cn"

    Public Const Language_Other As String = "Other"


    ''' <summary>
    ''' Column names for the package header; their order must stay in step with the fields
    ''' GetPackageDataRecord writes, because header and records are matched by position.
    ''' </summary>
    Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' Runs once before the class is first used, so GetPackageHeader always sees all 14 names.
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

    Public Shared Function GetPackageHeader() As String
        Dim ret As String
        Dim builder As New System.Text.StringBuilder

        ' Writes every name but the last followed by a tab, then the last alone, so 14 names give
        ' 13 tabs and no trailing tab.
        For ii As Integer = 0 To m_PackageDataName.Count - 2
            builder.Append(m_PackageDataName(ii) & vbTab)
        Next
        builder.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        ret = builder.ToString

        Return ret
    End Function


    Public Function GetPackageDataRecord() As String
        Dim ret As String
        Dim builder As New System.Text.StringBuilder

        ' Fields follow the header's column order; GroupAbbrNo is written as stored, not in the
        ' padded DispGroupAbbrNo form.
        builder.Append(Me.GroupAbbrNo + vbTab)
        builder.Append(Me.Name + vbTab)
        ' The SendGroup column receives the literal Send here rather than mySendGroup.
        builder.Append("Send" + vbTab)
        builder.Append(Me.ReferLicence.UseReferLicence + vbTab)
        builder.Append(Me.ReferLicence.ReferGroupNo + vbTab)
        builder.Append(Me.ReferLicence.ReferPossibleLevel + vbTab)

        Dim abuilder As New System.Text.StringBuilder
        ' Member numbers are joined with colons and no trailing one, e.g. 001, 002, 005 become
        ' 001:002:005; the Count check keeps an empty list from indexing position -1 and leaves
        ' that column empty.
        For ii As Integer = 0 To Me.AbbrNoList.Count - 2
            abuilder.Append(Me.AbbrNoList(ii) + ":")
        Next
        If (Me.AbbrNoList.Count > 0) Then abuilder.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))

        builder.Append(abuilder.ToString)
        builder.Append(vbTab)
        ' The AddressKind column receives the literal Public, whatever myAddressKind holds.
        builder.Append("Public" + vbTab)
        builder.Append(Me.ImageType + vbTab)
        builder.Append(Me.IconID)
        builder.Append(vbTab)
        builder.Append(Me.SearchKey + vbTab)
        builder.Append(Me.WellUse + vbTab)
        builder.Append(Me.Furigana + vbTab)
        ' Language ends the record with no trailing tab, matching the header's last column.
        builder.Append(Me.Language)


        ret = builder.ToString

        Return ret
    End Function

    '#######################################################
    '### Member
    '#######################################################
    Private myGroupAbbrNo As String = ""
    Private myName As String = ""
    Private myFurigana As String = String.Empty
    Private myLanguage As String = Language_Other
    Private mySearchKey As String = ""
    Private myWellUse As String = COMMON_OFF
    Private mySendGroup As String = ""
    ''' <summary>
    ''' Created at construction so AbbrNoList is not Nothing on a fresh object; Copy, Equals and
    ''' GetPackageDataRecord use it without a check.
    ''' </summary>
    Private myAbbrNoList As New CAbbrNoList()
    ''' <summary>
    ''' New entries start NotRegistered, so IsEntry, IsEdited, IsError and IsExist are all False
    ''' until a caller changes the flag.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
    Private myModel As String = Model_Monochrome
    Private myReferLicence As New CReferLicence()
    Private myAddressKind As String = ""
    Private myImageType As String = IMAGE_ICON
    Private myIconID As String = "1"
    Public Property GroupAbbrNo() As String
        '【GroupAbbrNo】
        '3桁の00～199の数字で表す。[00]が定型No.で他はユーザプログラムNo.で示す。
        '[001-199]がユーザプログラムNo.になります
        '
        '3桁文字列にして管理すること（実管理data. 1000byte固定長)
        '3桁に満たない分はSpace(0x32)でPadding
        Get
            Return (myGroupAbbrNo)
        End Get
        Set(ByVal Value As String)
            myGroupAbbrNo = Value
        End Set
    End Property
    Public Property Name() As String
        '【Name】
        '1～18byte ASCII文字列（alnum記号）かUTF-16(J-SIS)
        Get
            Return (myName)
        End Get
        Set(ByVal Value As String)
            myName = Value
        End Set
    End Property
    Public Property Furigana() As String
        '【Furigana】 
        '0～36byte UTF-16(J-SIS)
        Get
            Return (myFurigana)
        End Get
        Set(ByVal Value As String)
            myFurigana = Value
        End Set
    End Property
    Public Property Language() As String
        '【Language】
        '対応言語を指定する Zh_Cn:中国語 Other:その他
        '
        '転送の切り分け用
        Get
            Return (myLanguage)
        End Get
        Set(ByVal Value As String)
            myLanguage = Value
        End Set
    End Property
    Public Property SearchKey() As String
        '【SearchKey】 日本語の時の検索用文字
        '日本語の時の検索用文字列（デバイスで文字列から自動生成）
        Get
            Return (mySearchKey)
        End Get
        Set(ByVal Value As String)
            mySearchKey = Value
        End Set
    End Property
    Public Property WellUse() As String
        '【WellUse】 
        'OFF:通常 ON:良く使う
        Get
            Return (myWellUse)
        End Get
        Set(ByVal Value As String)
            myWellUse = Value
        End Set
    End Property
    Public Property SendGroup() As String
        '【SendGroup】
        '使用スキャンNo.とFAX No.から決定される
        Get
            Return (mySendGroup)
        End Get
        Set(ByVal Value As String)
            mySendGroup = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlArrayItem names each serialized element of the list AbbrNo.
    ''' </summary>
    <XmlArrayItem("AbbrNo")> Public Property AbbrNoList() As CAbbrNoList
        '【AbbrNoList】
        '使用できるアドレス帳一覧
        '
        'ｸﾞﾙｰﾌﾟｱﾄﾞﾚｽ帳作成画面とは異なり，表示された時[使用できるアドレス帳一覧]にあり，設定の時，checkboxにcheckがされていること
        Get
            Return (myAbbrNoList)
        End Get
        Set(ByVal Value As CAbbrNoList)
            myAbbrNoList = Value
        End Set
    End Property
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return (myEditFlag)
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property
    Public Property Model() As String
        '[Model]
        '主にアドレス帳のtarget modelとして、”Monochrome”または”Color”を保持する
        Get
            Return (myModel)
        End Get
        Set(ByVal Value As String)
            myModel = Value
        End Set
    End Property
    Public Property ReferLicence() As CReferLicence
        Get
            Return (myReferLicence)
        End Get
        Set(ByVal Value As CReferLicence)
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
        '[ImageType]
        'device, pushに保持している画像のタイプを保持する"notset","icon","original here"
        Get
            Return (myImageType)
        End Get
        Set(ByVal Value As String)
            myImageType = Value
        End Set
    End Property
    Public Property IconID() As String
        '[IconID]
        'device, pushに保持しているフェイスマークIDを保持する
        Get
            Return (myIconID)
        End Get
        Set(ByVal Value As String)
            myIconID = Value
        End Set
    End Property


    '#######################################################
    '### Constructor
    '#######################################################
    Public Sub New()
    End Sub

    '#######################################################
    '#######################################################
    '### Method ( ICopyPastable )
    '#######################################################
    '#######################################################
    Public Function Copy() As CGroupAbbr
        ' Scalar fields are assigned directly, while AbbrNoList and ReferLicence take whatever
        ' their own Copy returns instead of sharing this entry's references; EditFlag is carried
        ' over as well.
        Dim objPastLoc As New CGroupAbbr()
        With objPastLoc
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
        Copy = objPastLoc
    End Function
    '#******************************************************
    '#
    '#     　機能：オブジェクトが等しいかどうかを返す
    '#     　引数：オブジェクト
    '#     戻り値：boolean (true:等しい false:等しくない)
    '#
    '#******************************************************
    Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
        ' Compares every content field except EditFlag, so two entries differing only in edit
        ' state are equal; strings use case-sensitive ordinal comparison and objInfo must be
        ' non-Nothing.
        With objInfo
            If (Not Me.GroupAbbrNo.Equals(.GroupAbbrNo)) Then Return (False)
            If (Not Me.Name.Equals(.Name)) Then Return (False)
            If (Not Me.Furigana.Equals(.Furigana)) Then Return (False)
            If (Not Me.Language.Equals(.Language)) Then Return (False)
            If (Not Me.SearchKey.Equals(.SearchKey)) Then Return (False)
            If (Not Me.WellUse.Equals(.WellUse)) Then Return (False)
            If (Not Me.SendGroup.Equals(.SendGroup)) Then Return (False)
            If (Not Me.AbbrNoList.Equals(.AbbrNoList)) Then Return (False)
            If (Not Me.Model.Equals(.Model)) Then Return (False)
            If (Not Me.ReferLicence.Equals(.ReferLicence)) Then Return (False)
            If (Not Me.AddressKind.Equals(.AddressKind)) Then Return (False)
            If (Not Me.ImageType.Equals(.ImageType)) Then Return (False)
            If (Not Me.IconID.Equals(.IconID)) Then Return (False)
        End With
        Return (True)
    End Function
    '#######################################################
    '#######################################################
    '### Method ( CGroupAbbr )
    '#######################################################
    '#######################################################
    Public Sub SetDefault(ByVal _DoInit As Boolean)
        ' With _DoInit False the group number and EditFlag survive, so an entry's contents can be
        ' cleared while it keeps its number and state; True clears those two as well.
        If (_DoInit) Then
            Me.myGroupAbbrNo = ""
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End If
        Me.myName = ""
        Me.myFurigana = String.Empty
        Me.myLanguage = Language_Other
        Me.mySearchKey = ""
        Me.myWellUse = COMMON_OFF
        Me.mySendGroup = ""
        ' AbbrNoList is replaced by a new list, so a reference a caller kept to the old list no
        ' longer belongs to this entry, whereas ReferLicence is reset in place on the same object.
        Me.myAbbrNoList = New CAbbrNoList()
        Me.myModel = Model_Monochrome
        Me.myReferLicence.SetDefault()
        ' Unlike the field initializer, which leaves AddressKind empty, the reset value is Public.
        Me.myAddressKind = "Public"
        Me.myImageType = IMAGE_ICON
        Me.myIconID = "1"
    End Sub
    '#######################################################
    '#######################################################
    '###
    '### Method ( Ex )
    '###
    '#######################################################
    '#######################################################
    <XmlIgnore()> Public ReadOnly Property DispGroupAbbrNo() As String
        Get
            ' Numeric numbers are left-padded with zeros to LENGTH_NUMBER digits, e.g. 7 gives 007
            ' and 150 stays 150; an empty or non-numeric value gives an empty string.
            If (IsNumeric(Me.myGroupAbbrNo)) Then
                Return (Me.myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c))
            End If
            Return ("")
        End Get
    End Property
    '#######################################################
    '#######################################################
    '### State( myEditFlag )
    '#######################################################
    '#######################################################
    Public Function IsEntry() As Boolean
        Select Case (Me.myEditFlag)
            ' Modified, Appended and Registered all count as an entry that is present.
            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered '### 0, 1, 2
                Return (True)
            Case Else
                Return (False)
        End Select
    End Function
    Public Function IsEdited() As Boolean
        Select Case (Me.myEditFlag)
            ' Edited means a pending change, namely Modified, Appended or Deleted; Registered
            ' alone is not edited.
            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                Return (True)
            Case Else
                Return (False)
        End Select
    End Function
    Public Function IsError() As Boolean
        Select Case (Me.myEditFlag)
            Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate '### 4, 5
                Return (True)
            Case Else
                Return (False)
        End Select
    End Function
    '#######################################################
    '### 
    '#######################################################
    Public Function IsExist() As Boolean '### Entry or Error
        ' Or evaluates both calls; present means entry or error, so Deleted and NotRegistered give
        ' False.
        Return ((Me.IsEntry()) Or (Me.IsError()))
    End Function
    '#######################################################
    '#######################################################
    '### rule for other member
    '#######################################################
    '#######################################################
    Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
        ' Only Scan and Fax are recognised; an empty or any other SendGroup maps to DoNotCare.
        Select Case (Me.mySendGroup)
            Case SEND_GROUP_SCAN
                Return (CEnumDefine.SendGroupType.Scan)
            Case SEND_GROUP_FAX
                Return (CEnumDefine.SendGroupType.Fax)
            Case Else
                Return (CEnumDefine.SendGroupType.DoNotCare)
        End Select
    End Function
    Public Function IsSendGroupScan() As Boolean
        Return (Me.WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan)
    End Function
    Public Function IsSendGroupFax() As Boolean
        Return (Me.WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax)
    End Function
    Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
        ' A Model other than the two constants matches no Case, and the function then returns the
        ' enum's default (zero) value.
        Select Case (Me.myModel)
            Case Model_Monochrome
                Return (CEnumDefine.TargetModelType.Monochrome)
            Case Model_Color
                Return (CEnumDefine.TargetModelType.Color)
        End Select
    End Function
    '#######################################################
    '#######################################################
    '### rule for myWellUse
    '#######################################################
    '#######################################################

    <XmlIgnore()> Public Property IsWellUse() As Boolean

        Get
            ' WellUseの初期値がnullだとすればシリアライズのタイミングでOnだと認識されてしまうのでNULLはOFFとして判定
            If String.IsNullOrEmpty(myWellUse) Then
                myWellUse = COMMON_OFF
            End If
            ' Anything other than exactly On, including Off, reads as False.
            Return (myWellUse.Equals(COMMON_ON))
        End Get
        Set(ByVal Value As Boolean)
            ' This Boolean view is XmlIgnore, so serialization carries the setting only through
            ' the On or Off string written here.
            If (Value) Then
                myWellUse = COMMON_ON
            Else
                myWellUse = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
