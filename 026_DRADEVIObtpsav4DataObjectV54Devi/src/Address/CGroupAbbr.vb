' Models one group address entry: number, name, reading, language, search key, frequent-use flag,
' send group, member number list, model, refer licence, address kind, icon settings and an edit
' flag. The constructor and SetDefault fill the same defaults, with two differences. SetDefault
' sets AddressKind to "Public", and it can keep the number and edit flag. Copy and Equals walk the
' fields in matching order, but Equals leaves EditFlag out. The edit flag alone decides IsEntry,
' IsEdited, IsError and IsExist. For export, a shared header and a per-instance record are
' tab-separated lines whose columns must stay in the same order.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization

Namespace Address

    ''' <summary>
    ''' The type is serialized under the XML name GroupAbbr.
    ''' </summary>
    <XmlType("GroupAbbr")> _
    Public Class CGroupAbbr

        ''' <summary>
        ''' Group number held as text. DispGroupAbbrNo pads it, and CGroupAbbrCollection.ContainsKey
        ''' matches groups by it.
        ''' </summary>
        Private myGroupAbbrNo As String
        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' Holds the COMMON_ON or COMMON_OFF string, and IsWellUse maps it to a Boolean.
        ''' </summary>
        Private myWellUse As String
        Private mySendGroup As String
        ''' <summary>
        ''' Member entry numbers. The export record joins them with colons.
        ''' </summary>
        Private myAbbrNoList As Parameter.CAbbrNoList
        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError and IsExist. Copy carries it over, but Equals does not
        ''' compare it.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        Private myModel As String
        Private myReferLicence As Parameter.CReferLicence


        Private myAddressKind As String      '04.12.24 追加　改ページでgroupabbr情報が保存できない不具合

        '05.05.16 取込み対応
        Private myImageType As String
        Private myIconID As String

        ''' <summary>対象機種 </summary>
        Public Const Model_Monochrome As String = "Monochrome" '白黒
        Public Const Model_Color As String = "Color"           'カラー

        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' Display width for DispGroupAbbrNo. "7" becomes "007".
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        Public Property SendGroup() As String
            Get
                Return mySendGroup
            End Get
            Set(ByVal Value As String)
                mySendGroup = Value
            End Set
        End Property

        <XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>対象機種 </summary>
        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal Value As String)
                myModel = Value
            End Set
        End Property

        ''' <summary>参照可能集計数 </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        '05.05.16 取込み対応
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal Value As String)
                myImageType = Value
            End Set
        End Property

        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal Value As String)
                myIconID = Value
            End Set
        End Property

        ''' <summary>
        ''' Every string field is set to a non-Nothing value, so Equals can call String.Equals on
        ''' each one. AddressKind starts as "", while SetDefault sets it to "Public".
        ''' </summary>
        Sub New()
            myGroupAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            myAbbrNoList = New Parameter.CAbbrNoList
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            myModel = Model_Monochrome
            myReferLicence = New Parameter.CReferLicence


            myAddressKind = ""          '04.12.24 追加　改ページでgroupabbr情報が保存できない不具合

            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

        ''' <summary>
        ''' The member list and refer licence are copied through their own Copy, so the copy can be
        ''' edited without touching the original. Strings are immutable, so sharing them is
        ''' harmless.
        ''' </summary>
        Public Function Copy() As CGroupAbbr
            Dim tmp As New CGroupAbbr
            With tmp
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

                .AddressKind = Me.AddressKind           '04.12.24 追加　改ページでgroupabbr情報が保存できない不具合

                '05.05.16P63 icon表示対応
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and Me's string fields must be non-Nothing. Because
        ''' EditFlag is not compared, two groups that differ only in edit state are equal.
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

                If Not Me.AddressKind.Equals(.AddressKind) Then Return False        '04.12.24 追加　改ページでgroupabbr情報が保存できない不具合
                '05.05.16P63 icon表示対応
                If Not Me.ImageType.Equals(.ImageType) Then Return False
                If Not Me.IconID.Equals(.IconID) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' With _DoInit True, the number and edit flag are also reset, to "" and NotRegistered.
        ''' With False, they are kept. The member list is replaced by a new instance, but the refer
        ''' licence is reset in place, so any other holder of that object sees the reset.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                '新規登録以外の時は初期化する項目
                Me.myGroupAbbrNo = ""
                Me.myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = ""

            Me.myWellUse = COMMON_OFF

            Me.mySendGroup = ""
            Me.myAbbrNoList = New Parameter.CAbbrNoList

            Me.myModel = Model_Monochrome
            Me.myReferLicence.SetDefault()
            Me.myAddressKind = "Public"              '04.12.24 追加　改ページでgroupabbr情報が保存できない不具合

            Me.myImageType = IMAGE_ICON
            Me.myIconID = "1"
        End Sub

        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' "5" becomes "005", and "1234" stays "1234" because PadLeft never shortens. A
                ' non-numeric value such as "" or "A1" gives "".
                If IsNumeric(Me.myGroupAbbrNo) Then
                    Return Me.myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Entries that are Modified, Appended or Registered count as present. Deleted,
        ''' NotRegistered and error states do not.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case (myEditFlag)
                Case (Common.CEnumDefine.EEditFlag.Modified)
                    Return True
                Case (Common.CEnumDefine.EEditFlag.Appended)
                    Return True
                Case (Common.CEnumDefine.EEditFlag.Registered)
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Unlike IsEntry, Deleted counts here and Registered does not, since only pending changes
        ''' are edits.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case (myEditFlag)
                Case (Common.CEnumDefine.EEditFlag.Modified)
                    Return True
                Case (Common.CEnumDefine.EEditFlag.Appended)
                    Return True
                Case (Common.CEnumDefine.EEditFlag.Deleted)
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Both error states, plain and duplicate, count as errors.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case (myEditFlag)
                Case (Common.CEnumDefine.EEditFlag.OnError)
                    Return True
                Case (Common.CEnumDefine.EEditFlag.OnErrorDuplicate)
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Or evaluates both calls. Neither has side effects, so the result is the same as with
        ''' OrElse.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function


        ''' <summary>送信グループ種別 </summary>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Only an exact match of SEND_GROUP_SCAN or SEND_GROUP_FAX picks those types. Any
            ' other value, including "", gives DoNotCare.
            Select Case (Me.mySendGroup)
                Case (SEND_GROUP_SCAN)
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case (SEND_GROUP_FAX)
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' True only when WhatIsMySendGroup yields Scan.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If Me.WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>対象機種 </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            ' Maps the Model_Monochrome and Model_Color strings to the target-model enum.
            Select Case (Me.myModel)
                Case (Model_Monochrome)
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case (Model_Color)
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
        End Function

#Region "(import/export)"
        ''' <summary>
        ''' Export column names, in output order. The 14 names must line up one for one with the
        ''' fields GetPackageDataRecord appends.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' The shared constructor runs once, before the class is first used, so GetPackageHeader
        ''' always sees the full list.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection
            m_PackageDataName.Add("GroupNo")                        '書出対象
            m_PackageDataName.Add("Name")                           '書出対象
            m_PackageDataName.Add("SendGroup")                      '書出対象
            m_PackageDataName.Add("UseReferLicence")                '書出対象
            m_PackageDataName.Add("ReferGroupNo")                   '書出対象
            m_PackageDataName.Add("ReferPossibleLevel")             '書出対象
            m_PackageDataName.Add("AbbrNoList")                     '書出対象 ※
            m_PackageDataName.Add("AddressKind")                    '書出対象
            m_PackageDataName.Add("ImageType")                      '書出対象
            m_PackageDataName.Add("IconID")                         '書出対象
            m_PackageDataName.Add("SearchKey")                      '書出対象
            m_PackageDataName.Add("WellUse")                        '書出対象
            m_PackageDataName.Add("Furigana")                       '書出対象
            m_PackageDataName.Add("Language")                       '書出対象
        End Sub
        Public Shared Function GetPackageHeader() As String
            Dim ret As New StringBuilder
            ' The loop stops one short of the end, and the last name is appended without a tab, so
            ' the header has no trailing tab. Names A, B, C give "A<tab>B<tab>C".
            For i As Integer = 0 To m_PackageDataName.Count - 2
                ret.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            ret.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return ret.ToString()
        End Function

        ''' <summary>
        ''' Fields are appended in header order. The SendGroup column always gets the literal "Send"
        ''' and the AddressKind column the literal "Public", whatever the properties hold.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim ret As New StringBuilder
            ret.Append(Me.GroupAbbrNo & vbTab)
            ret.Append(Me.Name & vbTab)
            'SendGroup
            ret.Append("Send" & vbTab)
            'UseReferLicence
            ret.Append(Me.ReferLicence.UseReferLicence & vbTab)
            'ReferGroupNo
            ret.Append(Me.ReferLicence.ReferGroupNo & vbTab)
            'ReferPossibleLevel
            ret.Append(Me.ReferLicence.ReferPossibleLevel & vbTab)
            'AbbrNoList
            Dim abbrList As New StringBuilder
            ' Members ["001", "005", "010"] become "001:005:010". An empty list leaves the field
            ' empty, and the Count > 0 check keeps Item from being called with -1.
            For i As Integer = 0 To Me.AbbrNoList.Count - 2
                abbrList.Append(Me.AbbrNoList.Item(i) & ":")
            Next
            If Me.AbbrNoList.Count > 0 Then
                abbrList.Append(Me.AbbrNoList.Item(Me.AbbrNoList.Count - 1))
            End If
            ret.Append(abbrList.ToString())
            ret.Append(vbTab)
            'AddressKind
            ret.Append("Public" & vbTab)
            'ImageType
            ret.Append(Me.ImageType & vbTab)
            'IconID
            ret.Append(Me.IconID)
            ' The tab after IconID is appended separately but keeps the same one-tab column
            ' layout.
            ret.Append(vbTab)
            'SearchKey
            ret.Append(Me.SearchKey & vbTab)
            'WellUse
            ret.Append(Me.WellUse & vbTab)
            'Furigana
            ret.Append(Me.Furigana & vbTab)
            'Language
            ret.Append(Me.Language)
            Return ret.ToString()
        End Function
#End Region

#Region "(TiffSc)"
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Reading the property writes COMMON_OFF into a Nothing or empty field, so after a
                ' read, Equals sees "Off" there.
                If String.IsNullOrEmpty(Me.myWellUse) Then
                    myWellUse = COMMON_OFF
                End If

                ' Only the exact string "On" is True. Any other stored value reads as False.
                If myWellUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores only the two constant strings, which keeps the field in the form the
                ' export and Equals expect.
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
