' Holds one CAbbr address-book entry: its number, name, search key and well-use flag, plus nested
' send, fax and licence settings, all exposed as XML-serializable properties. The entry is written
' out as tab-separated rows. GetPackageHeader supplies the column names from a shared list.
' GetPackageDataRecord fills the matching values by walking dotted property paths.
' GetSmimePackageDataRecord writes a separate certificate row. EditFlag tracks the entry's
' registration state, which IsEntry, IsEdited, IsError and IsExist interpret. The WhatIs* methods
' turn the free-text mode strings in the nested settings into enum values. SetDefault resets the
' entry, and Copy and Equals give it value semantics over the serialized fields.
Imports System
Imports System.Collections.Specialized
Imports sys = System
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace Address

    ''' <summary>
    ''' Serialized under the XML element type name "Abbr". Only public read/write properties without
    ''' XmlIgnore take part, so DispAbbrNo, IsWellUse, OldAbbrNo and the two link flags are left out
    ''' of the XML.
    ''' </summary>
    <XmlType(TypeName := "Abbr")> _
    Public Class CAbbr
        Private myAbbrNo As String = ""
        Private myName As String = ""
        Private mySearchKey As String = ""
        ''' <summary>
        ''' Stored as text rather than Boolean; CStr(False) gives "False", and IsWellUse converts in
        ''' both directions.
        ''' </summary>
        Private myWellUse As String = CStr(False)
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' The nested settings objects are created eagerly because Copy, Equals, GetKeyString and
        ''' SetDefault dereference them without Nothing checks.
        ''' </summary>
        Private mySendConfiguration As Parameter.CSendConfiguration = New Parameter.CSendConfiguration()
        Private myFaxConfiguration As Parameter.CFaxConfiguration = New Parameter.CFaxConfiguration()
        ''' <summary>
        ''' A new entry starts as NotRegistered, which makes IsEntry, IsEdited and IsError all
        ''' return False until the flag is changed.
        ''' </summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        Private myReferLicence As Parameter.CReferLicence = New Parameter.CReferLicence
        Private myAddressKind As String = "Public"
        Private myOldAbbrNo As String = ""
        ''' <summary>
        ''' Column names for GetPackageHeader, built once by the shared constructor and shared by
        ''' every instance.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' Minimum width that DispAbbrNo pads a numeric AbbrNo to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
        Private m_IsLinkedToTsi As Boolean
        Private m_IsLinkedToForward As Boolean

        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As Parameter.CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As Parameter.CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Common.CEnumDefine.EEditFlag)
                myEditFlag = value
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

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds a new entry field by field; the nested settings are duplicated through their own
        ''' Copy methods, so editing the copy's settings does not touch this entry. OldAbbrNo,
        ''' IsLinkedToTsi and IsLinkedToForward are not carried over and keep their defaults in the
        ''' copy.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim retobj As New CAbbr
            With retobj
                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                .SendConfiguration = SendConfiguration.Copy()
                .FaxConfiguration = FaxConfiguration.Copy()
                .ReferLicence = ReferLicence.Copy()
                .AddressKind = AddressKind
            End With
            Return retobj
        End Function
        ''' <summary>
        ''' Compares every serialized field except EditFlag. objInfo and each string field must be
        ''' non-Nothing, since members are called on them directly. WellUse is compared after
        ''' ToUpper, so "True" and "TRUE" count as equal, while every other string comparison is
        ''' exact.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            With objInfo
                If Not AbbrNo.Equals(.AbbrNo) Then
                    Return False
                End If
                If Not Name.Equals(.Name) Then
                    Return False
                End If
                If Not SearchKey.Equals(.SearchKey) Then
                    Return False
                End If
                If Not WellUse.ToUpper.Equals(.WellUse.ToUpper) Then
                    Return False
                End If
                If Not EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then
                    Return False
                End If
                If Not SendConfiguration.Equals(.SendConfiguration) Then
                    Return False
                End If
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then
                    Return False
                End If
                If Not ReferLicence.Equals(.ReferLicence) Then
                    Return False
                End If
                If Not AddressKind.Equals(.AddressKind) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Joins Name, SearchKey, WellUse and the address info's own key string with CRLF between
        ''' them, giving a text key that ignores AbbrNo, EditFlag and the fax and licence settings.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim s As New StringBuilder
            s.Append(Name)
            s.Append(vbCrLf)
            s.Append(SearchKey)
            s.Append(vbCrLf)
            s.Append(WellUse)
            s.Append(vbCrLf)
            s.Append(SendConfiguration.AddressInfo.GetKeyString)
            Return s.ToString
        End Function

        ''' <summary>
        ''' The 55 names here are matched by position to the 55 paths in GetPackageDataRecord, so
        ''' adding, removing or reordering a column means changing both lists in the same way.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection

            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            m_PackageDataName.Add("SendMode")
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            m_PackageDataName.Add("EMailTo")
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")
            m_PackageDataName.Add("SMBHost")
            m_PackageDataName.Add("SMBUser")
            m_PackageDataName.Add("SMBPassword")
            m_PackageDataName.Add("SMBFolder")
            m_PackageDataName.Add("BoxName")
            m_PackageDataName.Add("BoxID")
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("SmimeData")
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            m_PackageDataName.Add("IfaxCapability")
            m_PackageDataName.Add("Resol200_100")
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")
            m_PackageDataName.Add("Resol600_600")
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
        End Sub
        Public Shared Function GetPackageHeader() As String
            Dim s As New StringBuilder
            ' Appends all names but the last with a trailing tab, then the last one bare, so the
            ' header has no trailing tab (for example "AbbrNo<TAB>Name<TAB>...<TAB>WebDavSsl").
            For i As Integer = 0 To m_PackageDataName.Count - 2
                s.Append(m_PackageDataName.Item(i) + vbTab)
            Next

            s.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return s.ToString

        End Function
        ''' <summary>
        ''' Fixed four-column header that matches the field order written by
        ''' GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function
        ''' <summary>
        ''' Writes one row tagged "Abbr" with AbbrNo, the certificate's byte count and the
        ''' certificate after ConvertHexDataToMimeData converts it.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim certsize As Integer = 0
            Dim s As String
            Dim certdata As String = SendConfiguration.AddressInfo.CertificationData
            ' With no certificate, the size stays 0. Otherwise each two hex characters count as
            ' one byte, so a 10-character string gives 5. Length / 2 is a Double, and
            ' Convert.ToInt32 rounds halves to even, so an odd length of 7 gives 4.
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                certsize = Convert.ToInt32(certdata.Length / 2)
            End If
            s = "Abbr" & vbTab & AbbrNo & vbTab & certsize & vbTab & ConvertHexDataToMimeData(certdata)
            Return s
        End Function

        ''' <summary>
        ''' Each entry is a dotted property path starting from this object, and GetValueByPath
        ''' resolves it to the text for that column. Position i here feeds the column named at
        ''' position i in the shared header list.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim s As New StringBuilder
            Dim paramtable() As String = {
            "AbbrNo", "Name", "SearchKey", "WellUse",
            "SendConfiguration.AddressInfo.SendMode",
            "ReferLicence.UseReferLicence", _
            "ReferLicence.ReferPossibleLevel", _
            "ReferLicence.ReferGroupNo", _
            "SendConfiguration.AddressInfo.EmailMode.ToInfo",
            "SendConfiguration.AddressInfo.FtpServerMode.User",
            "SendConfiguration.AddressInfo.FtpServerMode.Password",
            "SendConfiguration.AddressInfo.FtpServerMode.Folder",
            "SendConfiguration.AddressInfo.FtpServerMode.Address",
            "SendConfiguration.AddressInfo.FtpServerMode.PortNo",
            "SendConfiguration.AddressInfo.FtpServerMode.Proxy",
            "SendConfiguration.AddressInfo.FtpServerMode.Anonymous",
            "SendConfiguration.AddressInfo.FtpServerMode.Passive",
            "SendConfiguration.AddressInfo.SmbMode.Host",
            "SendConfiguration.AddressInfo.SmbMode.User",
            "SendConfiguration.AddressInfo.SmbMode.Password",
            "SendConfiguration.AddressInfo.SmbMode.Folder",
            "SendConfiguration.AddressInfo.BoxMode.Name",
            "SendConfiguration.AddressInfo.BoxMode.BoxID",
            "SendConfiguration.AddressInfo.FaxMode.PhoneNumber",
            "SendConfiguration.AddressInfo.IfaxMode.ToInfo",
            "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber",
            "SendConfiguration.AddressInfo.IPAddressFaxMode.Host",
             "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo",
            "SendConfiguration.AddressInfo.SmimeData",
            "FaxConfiguration.FaxCommonMode.FaxCapability",
            "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo",
            "FaxConfiguration.FaxCommonMode.CommLine.CommLine",
            "FaxConfiguration.FaxCommonMode.Overseas",
            "FaxConfiguration.FaxCommonMode.Ecm",
            "FaxConfiguration.FaxCommonMode.V34Modem",
            "FaxConfiguration.FaxCommonMode.Check",
             "FaxConfiguration.NetworkFaxMode.Model",
            "FaxConfiguration.IfaxMode.Capability.IfaxCapability",
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100",
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200",
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400",
            "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600",
            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1",
            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2",
            "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3",
            "FaxConfiguration.IfaxMode.Capability.Compression.Mh",
            "FaxConfiguration.IfaxMode.Capability.Compression.Mr",
            "FaxConfiguration.IfaxMode.Capability.Compression.Mmr",
            "SendConfiguration.AddressInfo.WebDavMode.User",
            "SendConfiguration.AddressInfo.WebDavMode.Password",
            "SendConfiguration.AddressInfo.WebDavMode.Folder",
            "SendConfiguration.AddressInfo.WebDavMode.Address",
            "SendConfiguration.AddressInfo.WebDavMode.PortNo",
            "SendConfiguration.AddressInfo.WebDavMode.Proxy",
            "SendConfiguration.AddressInfo.WebDavMode.Ssl"}
            Dim param As String
            For i As Integer = 0 To paramtable.Length - 1
                param = paramtable(i)
                s.Append(GetValueByPath(Me, param))
                ' Puts a tab between values but not after the last one, mirroring GetPackageHeader
                ' so the header and data rows split into the same number of fields.
                If Not i = paramtable.Length - 1 Then
                    s.Append(vbTab)
                End If
            Next
            Return s.ToString
        End Function

        ''' <summary>
        ''' With _DoInit False, AbbrNo and EditFlag are kept, so an existing slot can be cleared
        ''' without losing its number or registration state. Everything else returns to its default.
        ''' The nested settings are reset in place rather than replaced.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' The reset search key is "Other", which differs from the empty string a freshly
            ' constructed entry starts with.
            mySearchKey = "Other"
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            ' Goes through the property rather than the field, with the same effect of clearing
            ' the previous number.
            OldAbbrNo = ""
        End Sub
        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If
                Return ""
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    Return CBool(myWellUse)
                End If

            End Get
            Set(ByVal value As Boolean)
                myWellUse = CStr(value)
            End Set

        End Property


        ''' <summary>
        ''' True for the states that count as present in the book: Modified, Appended and
        ''' Registered. Deleted, NotRegistered and the error states give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        ''' True for states with pending changes: Modified, Appended and Deleted. An unchanged
        ''' Registered entry gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' True only for the two error states, OnError and OnErrorDuplicate.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        ''' An entry exists if it is registered or failed with an error. Both calls are always
        ''' evaluated since Or does not short-circuit, which is harmless because both are plain flag
        ''' reads.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' Groups the three box send modes (Box, BoxBody and BoxFiery) as one kind.
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            Select Case WhatIsMySendMode()
                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Matches the SendMode text exactly and case-sensitively. A Nothing SendMode compares
        ''' equal to "" under Visual Basic string rules and so gives NotRegistered. Text that
        ''' matches no case falls out of the Select and returns the enum's zero value.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return SendModeType.Email
                Case "Ftp"
                    Return SendModeType.Ftp
                Case "Smb"
                    Return SendModeType.Smb
                Case "Fax"
                    Return SendModeType.Fax
                Case "Box"
                    Return SendModeType.Box
                Case "Ifax"
                    Return SendModeType.Ifax
                Case "Abbr"
                    Return SendModeType.Abbr
                Case "GroupAbbr"
                    Return SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return SendModeType.UniversalSend
                Case "None"
                    Return SendModeType.None
                Case "" ' CFWを利用して保存したAbbr情報はそのままExportとして利用されるSendModeはEmpty　
                    Return SendModeType.NotRegistered
                Case "BoxBody"
                    Return SendModeType.BoxBody
                Case "BoxFiery"
                    Return SendModeType.BoxFiery
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
        End Function
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only the exact strings "Scan" and "Fax" are recognised, and anything else, including
            ' Nothing or different casing, gives DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' Convenience test built on WhatIsMySendGroup.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Convenience test built on WhatIsMySendGroup.
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Only "Monochrome" and "Color" are matched, and any other text returns the enum's zero
        ''' value.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function

        ''' <summary>
        ''' アドレス帳種別
        ''' </summary>
        ''' <remarks>
        ''' default : "Public"
        ''' </remarks>
        Public Property AddressKind() As String
            Get
                ' Included in Copy and Equals and reset to "Public" by SetDefault.
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' 参照情報(Forwarding)　TSIに連結されているTrueの時
        ''' </summary>
        ''' <remarks>true/false</remarks>
        <XmlIgnore()>
        Public Property IsLinkedToTsi As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>
        ''' 参照情報(Forwarding)に含まれるTrueの時
        ''' </summary>
        ''' <remarks>true/false</remarks>
        <XmlIgnore()>
        Public Property IsLinkedToForward As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

    End Class
End Namespace
