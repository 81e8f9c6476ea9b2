' Models one group entry of the address book: its identifying, display and search fields, its
' member AbbrNo list, and an EditFlag. The EditFlag drives the IsEntry, IsEdited, IsError and
' IsExist predicates. The stored strings Model, SendGroup and WellUse are turned into enum or
' Boolean views by matching them against the class constants. SetDefault resets the fields, and
' Copy and Equals work member by member. GetPackageHeader and GetPackageDataRecord write the same
' fourteen tab-separated columns, so their orders must change together.
Imports System.Text
Imports System.Collections.Specialized

Namespace Address
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

#Region "定数"

        ''' <summary>
        ''' These are the only Model and SendGroup values that WhatIsMyTargetModel and
        ''' WhatIsMySendGroup recognise; any other string takes their fallback branch.
        ''' </summary>
        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"
        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"

        ''' <summary>
        ''' DispGroupAbbrNo left-pads numeric group numbers to this many digits.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3

        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"

        ''' <summary>
        ''' WellUse is stored as one of these two strings, and IsWellUse treats only COMMON_ON as
        ''' True.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'Bug 7506,7512対応
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' Language_Other is the default in both the field initialiser and SetDefault.
        ''' </summary>
        Public Const Language_Other As String = "Other"

#End Region

#Region "Propetyの実装"

#Region "Member"

        Private myGroupAbbrNo As String = ""
        Private myName As String = ""
        Private myFurigana As String = String.Empty
        Private myLanguage As String = Language_Other
        Private mySearchKey As String = ""
        Private myWellUse As String = COMMON_OFF
        Private mySendGroup As String = ""
        Private myAbbrNoList As Parameter.CAbbrNoList = New Parameter.CAbbrNoList
        ''' <summary>
        ''' A new group starts NotRegistered, so IsEntry, IsEdited and IsError all return False
        ''' until the flag changes.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
        Private myModel As String = Model_Monochrome
        Private myReferLicence As New Parameter.CReferLicence
        ''' <summary>
        ''' AddressKind starts empty here, but SetDefault sets it to "Public", so a fresh instance
        ''' and a reset one differ in this field and compare unequal.
        ''' </summary>
        Private myAddressKind As String = ""
        Private myImageType As String = IMAGE_ICON
        Private myIconID As String = "1"

#End Region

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

        ''' <summary>
        ''' XML serialization writes each list element under an AbbrNo element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList() As Parameter.CAbbrNoList
            Get
                Return myAbbrNoList
            End Get
            Set(ByVal Value As Parameter.CAbbrNoList)
                myAbbrNoList = Value
            End Set
        End Property

        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property Model() As String
            Get
                Return myModel
            End Get
            Set(ByVal value As String)
                myModel = value
            End Set
        End Property

        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property

        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property
        Public Property ImageType() As String
            Get
                Return myImageType
            End Get
            Set(ByVal value As String)
                myImageType = value
            End Set
        End Property
        Public Property IconID() As String
            Get
                Return myIconID
            End Get
            Set(ByVal value As String)
                myIconID = value
            End Set
        End Property


#End Region

#Region "初期化、複製、一致比較"

        ''' <summary>
        ''' AbbrNoList and ReferLicence go through their own Copy, while the remaining string and
        ''' enum values, EditFlag included, are assigned directly.
        ''' </summary>
        Public Function Copy() As CGroupAbbr

            Dim ObjCopy As New CGroupAbbr

            '---データのコピー
            With ObjCopy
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
            Copy = ObjCopy
            ObjCopy = Nothing

        End Function

        ''' <summary>
        ''' EditFlag is not compared, so two groups that differ only in edit state are equal;
        ''' objInfo must not be Nothing, and a Nothing property on this object throws when its
        ''' Equals is called.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbr) As Boolean

            With objInfo
                If (GroupAbbrNo.Equals(.GroupAbbrNo) = False) Then Return False
                If (Name.Equals(.Name) = False) Then Return False
                If (Furigana.Equals(.Furigana) = False) Then Return False
                If (Language.Equals(.Language) = False) Then Return False
                If (SearchKey.Equals(.SearchKey) = False) Then Return False
                If (WellUse.Equals(.WellUse) = False) Then Return False
                If (SendGroup.Equals(.SendGroup) = False) Then Return False
                If (AbbrNoList.Equals(.AbbrNoList) = False) Then Return False
                If (Model.Equals(.Model) = False) Then Return False
                If (ReferLicence.Equals(.ReferLicence) = False) Then Return False
                If (AddressKind.Equals(.AddressKind) = False) Then Return False
                If (ImageType.Equals(.ImageType) = False) Then Return False
                If (IconID.Equals(.IconID) = False) Then Return False
            End With
            '---すべて等しい場合---
            Return True

        End Function

#End Region

#Region "値のデフォルト設定"

        ''' <summary>
        ''' With _DoInit False, the group number and EditFlag survive and only the content fields
        ''' are reset; with True, those two are cleared as well.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            If (_DoInit) Then
                myGroupAbbrNo = ""
                myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = COMMON_OFF
            mySendGroup = ""
            ' A new list is assigned, so a reference to the old list taken earlier keeps its
            ' members.
            myAbbrNoList = New Parameter.CAbbrNoList
            myModel = Model_Monochrome
            ' ReferLicence is reset in place rather than replaced, so anything holding this same
            ' CReferLicence object sees whatever its SetDefault changes.
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            myImageType = IMAGE_ICON
            myIconID = "1"
        End Sub

#End Region

#Region "公開関数"

        ''' <summary>
        ''' Not serialized. Numeric numbers are left-padded to three characters, e.g. "5" gives
        ''' "005" and "12" gives "012"; longer numbers such as "1234" stay unchanged, and a
        ''' non-numeric or empty number gives an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                If IsNumeric(myGroupAbbrNo) Then
                    Return myGroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' True for Registered, Modified and Appended; Deleted, NotRegistered and any other flag
        ''' give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                '登録のあるレコード（登録、編集、追加）のとき、True
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                        Device.Common.CEnumDefine.EEditFlag.Appended, _
                        Device.Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Unlike IsEntry, Deleted counts here and Registered does not, so an untouched Registered
        ''' group returns False here but True from IsEntry.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                '中身に変更が入った、レコードのとき、True
                Case Device.Common.CEnumDefine.EEditFlag.Modified, _
                        Device.Common.CEnumDefine.EEditFlag.Appended, _
                        Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' Only OnError and OnErrorDuplicate return True.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                '登録ミスのあるレコード（重複誤登録なし、重複誤登録あり）のとき、True
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                    Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' The non-short-circuit Or always calls both predicates; a Deleted group gives False
        ''' because neither predicate includes Deleted.
        ''' </summary>
        Public Function IsExist() As Boolean
            '登録、編集、追加、削除、エラーあり　のとき、True
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Compares the stored string against the two constants; an empty or unrecognised value
        ''' returns DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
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
        ''' Both helpers derive from WhatIsMySendGroup, so a DoNotCare group is neither scan nor
        ''' fax.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' ret is never assigned, so any Model other than the two constants, including an empty
        ''' one, returns the enum's default zero value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            Dim ret As Common.CEnumDefine.TargetModelType
            Select Case Me.myModel
                Case Model_Monochrome
                    Return Common.CEnumDefine.TargetModelType.Monochrome

                Case Model_Color
                    Return Common.CEnumDefine.TargetModelType.Color

            End Select
            Return ret

        End Function

#Region "パッケージデータ処理"

        ''' <summary>
        ''' Column names in export order, filled once by the shared constructor;
        ''' GetPackageDataRecord must write its values in this same order.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        Shared Sub New()
            m_PackageDataName = New StringCollection()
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
            Dim strResults As New StringBuilder
            ' Names 0 to Count-2 are each followed by a tab, and the last is appended alone, so
            ' fourteen names give thirteen tabs and no trailing tab.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                strResults.Append(m_PackageDataName(i) & vbTab)
            Next
            strResults.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return strResults.ToString


        End Function
        Public Function GetPackageDataRecord() As String
            'GetPackageHeaderと整合性保つ 
            Dim strResult As New StringBuilder
            strResult.Append(Me.GroupAbbrNo + vbTab)
            strResult.Append(Me.Name + vbTab)
            ' The SendGroup column is always written as the literal "Send", not the SendGroup
            ' property.
            strResult.Append("Send" + vbTab)

            ' The three ReferLicence values fill the UseReferLicence, ReferGroupNo and
            ' ReferPossibleLevel columns in header order.
            strResult.Append(Me.ReferLicence.UseReferLicence + vbTab)
            strResult.Append(Me.ReferLicence.ReferGroupNo + vbTab)
            strResult.Append(Me.ReferLicence.ReferPossibleLevel + vbTab)

            Dim strAbbrNolist As New StringBuilder()
            ' Members are joined with colons and no trailing colon, e.g. "001", "005", "010"
            ' becomes "001:005:010"; an empty list leaves the column empty, but its tab is still
            ' written.
            For i As Integer = 0 To Me.AbbrNoList.Count - 2
                strAbbrNolist.Append(Me.AbbrNoList(i) + ":")
            Next
            If Me.AbbrNoList.Count > 0 Then
                strAbbrNolist.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If
            strResult.Append(strAbbrNolist.ToString)
            strResult.Append(vbTab)

            ' The AddressKind column is always the literal "Public", whatever the property holds.
            strResult.Append("Public" + vbTab)

            strResult.Append(Me.ImageType + vbTab)
            strResult.Append(Me.IconID)
            strResult.Append(vbTab)

            strResult.Append(Me.SearchKey + vbTab)
            strResult.Append(Me.WellUse + vbTab)
            strResult.Append(Me.Furigana + vbTab)
            ' The last column has no trailing tab, matching GetPackageHeader.
            strResult.Append(Me.Language)

            Return strResult.ToString

        End Function

#End Region

#End Region

#Region "ViewControllerの私合せ"
        ''' <summary>
        ''' Not serialized; XML carries only the WellUse string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' The getter writes back: a Nothing or empty WellUse becomes COMMON_OFF in the
                ' field on first read.
                If String.IsNullOrEmpty(myWellUse) Then
                    myWellUse = COMMON_OFF
                End If
                ' Only the exact string "On" gives True; any other non-empty value returns False
                ' and is left in the field unchanged.
                If myWellUse.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myWellUse = COMMON_ON
                Else
                    myWellUse = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
