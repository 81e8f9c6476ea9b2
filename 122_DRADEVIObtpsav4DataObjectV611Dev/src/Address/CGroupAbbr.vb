' Describes one group abbreviation entry: a numbered group that holds a list of abbreviation
' numbers, along with name, reading, language, search key, frequent-use flag, send group, colour
' model, reference licence and icon settings. EditFlag records the entry's registration state and
' drives IsEntry, IsEdited, IsError and IsExist. Copy and Equals work field by field, and
' SetDefault resets the entry in place. The package-data region writes a tab-separated header and
' a matching record whose columns must stay in the same order.
Imports System.Xml.Serialization
Imports System.Text

Namespace Address
    ''' <summary>
    ''' Serialised under the XML type name GroupAbbr rather than the class name.
    ''' </summary>
    <XmlType(TypeName:="GroupAbbr")> _
    Public Class CGroupAbbr

        Public Property GroupAbbrNo As String = ""
        Public Property Name As String = ""
        Public Property Furigana As String = String.Empty
        Public Property Language As String = Language_Other
        Public Property SearchKey As String = ""
        Public Property WellUse As String = COMMON_OFF
        Public Property SendGroup As String = ""
        ''' <summary>
        ''' Each list element is written as an AbbrNo XML element.
        ''' </summary>
        <XmlArrayItem("AbbrNo")> _
        Public Property AbbrNoList As Parameter.CAbbrNoList = New Parameter.CAbbrNoList
        ''' <summary>
        ''' New entries start as NotRegistered, which IsEntry, IsEdited and IsError all treat as
        ''' False.
        ''' </summary>
        Public Property EditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        Public Property Model As String = Model_Monochrome
        Public Property ReferLicence As Parameter.CReferLicence = New Parameter.CReferLicence
        Public Property AddressKind As String = ""
        Public Property ImageType As String = IMAGE_ICON
        Public Property IconID As String = "1"

        Public Const Model_Monochrome As String = "Monochrome"
        Public Const Model_Color As String = "Color"


        Public Const SEND_GROUP_SCAN As String = "Scan"
        Public Const SEND_GROUP_FAX As String = "Fax"
        ''' <summary>
        ''' Width that DispGroupAbbrNo pads the group number to with zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 3


        Public Const IMAGE_NOTSET As String = "NotSet"
        Public Const IMAGE_ICON As String = "Icon"

        ''' <summary>
        ''' Copies every property, EditFlag included; AbbrNoList and ReferLicence are replaced by
        ''' their own Copy, and the immutable strings are assigned directly.
        ''' </summary>
        Public Function Copy() As CGroupAbbr

            Dim objInfo As New CGroupAbbr

            With objInfo
                .GroupAbbrNo = Me.GroupAbbrNo
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EditFlag = Me.EditFlag
                .SendGroup = Me.SendGroup
                ' CType converts the list's Copy result to CAbbrNoList; a result of any other type
                ' would throw InvalidCastException.
                .AbbrNoList = CType(Me.AbbrNoList.Copy, Parameter.CAbbrNoList)
                .Model = Me.Model
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
                .ImageType = Me.ImageType
                .IconID = Me.IconID
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares every property except EditFlag, so a copy whose flag has since changed still
        ''' counts as equal. String comparisons are exact and case-sensitive, and objInfo is read
        ''' without a Nothing check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CGroupAbbr) As Boolean
            With objInfo
                If (Not (Me.GroupAbbrNo.Equals(.GroupAbbrNo))) Then
                    Return (False)
                End If
                If (Not (Me.Name.Equals(.Name))) Then
                    Return (False)
                End If
                If (Not (Me.Furigana.Equals(.Furigana))) Then
                    Return (False)
                End If
                If (Not (Me.Language.Equals(.Language))) Then
                    Return (False)
                End If
                If (Not (Me.SearchKey.Equals(.SearchKey))) Then
                    Return (False)
                End If
                If (Not (Me.WellUse.Equals(.WellUse))) Then
                    Return (False)
                End If
                If (Not (Me.SendGroup.Equals(.SendGroup))) Then
                    Return (False)
                End If
                If Not (Me.AbbrNoList.Equals(.AbbrNoList)) Then
                    Return (False)
                End If
                If Not (Me.Model.Equals(.Model)) Then
                    Return (False)
                End If
                If Not (Me.ReferLicence.Equals(.ReferLicence)) Then
                    Return (False)
                End If
                If Not (Me.AddressKind.Equals(.AddressKind)) Then
                    Return (False)
                End If
                If Not (Me.ImageType.Equals(.ImageType)) Then
                    Return (False)
                End If
                If Not (Me.IconID.Equals(.IconID)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' When _DoInit is False, the group number and EditFlag are kept and only the content is
        ''' reset. AbbrNoList gets a new instance while ReferLicence is reset in place, and
        ''' AddressKind becomes Public instead of the empty initial value.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If (_DoInit) Then
                Me.GroupAbbrNo = ""
                Me.EditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            Me.Name = ""
            Me.Furigana = String.Empty
            Me.Language = Language_Other
            Me.SearchKey = ""
            Me.WellUse = COMMON_OFF
            Me.SendGroup = ""
            Me.AbbrNoList = New Parameter.CAbbrNoList
            Me.Model = Model_Monochrome
            Me.ReferLicence.SetDefault()
            Me.AddressKind = "Public"
            Me.ImageType = IMAGE_ICON
            Me.IconID = "1"

        End Sub

        ''' <summary>
        ''' UI表示用
        ''' </summary>        
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String
            Get
                ' Example: 7 becomes 007, and 1234 stays 1234 because PadLeft never truncates; an
                ' empty or non-numeric number gives an empty string.
                If (IsNumeric(Me.GroupAbbrNo)) Then
                    Return (Me.GroupAbbrNo.PadLeft(LENGTH_NUMBER, "0"c))
                Else
                    Return ""
                End If
            End Get
        End Property


        ''' <summary>
        ''' True for entries that currently hold data: Modified, Appended or Registered. Any other
        ''' flag, such as Deleted or NotRegistered, gives False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.EditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        ''' <summary>
        ''' True for pending changes: Modified, Appended or Deleted. Registered is not counted as
        ''' edited, while Modified and Appended count both here and in IsEntry.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.EditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return (True)
                Case Else
                    Return (False)
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case Me.EditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for entry states and for error states; Or evaluates both calls, and both only read
        ''' EditFlag.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (Me.IsEntry() Or Me.IsError)
        End Function

        ''' <summary>
        ''' Maps the SendGroup string to the enum by exact match; an empty string or any other
        ''' string, even one differing only in case, gives DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            Select Case Me.SendGroup
                Case SEND_GROUP_SCAN
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case SEND_GROUP_FAX
                    Return Common.CEnumDefine.SendGroupType.Fax
                Case Else
                    Return Common.CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' True only when SendGroup is exactly Scan; IsSendGroupFax below works the same way for
        ''' Fax.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If Not (Me.WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Scan) Then
                Return False
            End If
            Return True
        End Function
        Public Function IsSendGroupFax() As Boolean
            If Not (Me.WhatIsMySendGroup() = Common.CEnumDefine.SendGroupType.Fax) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' A Model string other than the two constants falls through to return result, which is
        ''' never assigned and so holds the enum's default value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            Dim result As Common.CEnumDefine.TargetModelType
            Select Case Me.Model
                Case Model_Monochrome
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case Model_Color
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select
            Return result
        End Function

#Region "パッケージ・テータ管理"
        ''パッケージデータのアイテム名一覧
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''コンストラクタ
        Shared Sub New()
            ' Column names of the package format, in output order. GetPackageDataRecord must
            ' append its 14 values in this same order, so a new column needs a name here and a
            ' matching value there.
            m_PackageDataName = New System.Collections.Specialized.StringCollection()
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
            '2012.11.02 Bug.No946対応
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        ''パッケージデータのヘッダ文字列を取得する
        ''返却値　：パッケージデータのヘッダ文字列
        Public Shared Function GetPackageHeader() As String
            Dim strBuf As New System.Text.StringBuilder
            ' Appends each name except the last with a tab after it and the last without one, so
            ' the header has no trailing separator; the list must not be empty.
            For intLoop As Integer = 0 To m_PackageDataName.Count - 2
                strBuf.Append(m_PackageDataName(intLoop) & Common.Def_TAB)
            Next
            strBuf.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return strBuf.ToString
        End Function

        ''パッケージデータとして自分のデータを取得する
        ''返却値　：自分のパッケージデータ文字列
        Public Function GetPackageDataRecord() As String
            Dim strBuf As New StringBuilder
            ' Values are appended in header order, with a tab after each column except the last.
            strBuf.Append(Me.GroupAbbrNo & Common.Def_TAB)
            strBuf.Append(Me.Name & Common.Def_TAB)
            ' The SendGroup column always holds the literal Send, not the SendGroup property.
            strBuf.Append("Send" & Common.Def_TAB)                      '未サポートなので
            strBuf.Append(Me.ReferLicence.UseReferLicence & Common.Def_TAB)
            strBuf.Append(Me.ReferLicence.ReferGroupNo & Common.Def_TAB)
            strBuf.Append(Me.ReferLicence.ReferPossibleLevel & Common.Def_TAB)
            Dim address As New System.Text.StringBuilder
            ' Joins the abbreviation numbers with colons in the same way the header loop uses
            ' tabs: 3, 5 and 9 give 3:5:9.
            For intLoop As Integer = 0 To Me.AbbrNoList.Count - 2
                address.Append(Me.AbbrNoList(intLoop) & ":")
            Next
            'アドレス件数が0件の場合を考慮する
            If Me.AbbrNoList.Count > 0 Then
                ' A single number is written on its own; with no numbers the column is empty, but
                ' the tab that follows is still written.
                address.Append(Me.AbbrNoList(Me.AbbrNoList.Count - 1))
            End If
            strBuf.Append(address.ToString)
            strBuf.Append(Common.Def_TAB)
            ' The AddressKind column always holds Public, whatever the property contains.
            strBuf.Append("Public" & Common.Def_TAB)                    '未サポートなので
            strBuf.Append(Me.ImageType & Common.Def_TAB)
            strBuf.Append(Me.IconID)
            strBuf.Append(Common.Def_TAB)
            '2012.11.02 Bug.No946対応
            strBuf.Append(Me.SearchKey & Common.Def_TAB)
            strBuf.Append(Me.WellUse & Common.Def_TAB)
            strBuf.Append(Me.Furigana & Common.Def_TAB)
            ' Language is the last column and gets no trailing tab, which matches the header.
            strBuf.Append(Me.Language)
            Return strBuf.ToString
        End Function
#End Region

#Region "定数"
        ''' <summary>
        ''' WellUse stores one of these two strings, and IsWellUse maps them to a Boolean.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' Values stored in Language; Other is the default.
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"
#End Region

        ''' <summary>
        ''' Boolean view of WellUse that is excluded from XML, so only the string is serialised.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWellUse As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    Me.WellUse = COMMON_ON
                Else
                    Me.WellUse = COMMON_OFF
                End If
            End Set
            Get
                ' Reading the property replaces a Nothing or empty WellUse with Off as a side
                ' effect. Only an exact On returns True, so a lower-case on reads as False.
                If String.IsNullOrEmpty(Me.WellUse) Then
                    Me.WellUse = COMMON_OFF
                End If
                If Me.WellUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property


    End Class
End Namespace
