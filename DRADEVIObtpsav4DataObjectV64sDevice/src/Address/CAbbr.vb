' Holds one abbreviated-address entry of a device address book as an XML-serializable object, with
' its send, fax and reference-licence settings kept in nested configuration objects. Copy, Equals
' and SetDefault handle the whole entry, calling the same operation on each nested object. The
' edit flag drives the IsEntry, IsEdited, IsError and IsExist checks. The shared header functions
' and the instance record functions produce tab-separated package text: GetPackageHeader names the
' columns that GetPackageDataRecord fills, and the S/MIME and photo headers pair with their own
' record functions. The WhatIs functions turn stored mode, group and model strings into enum
' values.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' Abbrクラス
    ''' </summary>
    <XmlType("Abbr")> _
    Public Class CAbbr
        '短縮No
        Private myAbbrNo As String = ""

        '短縮名称
        Private myName As String = ""

        '短縮名称よみ
        Private myFurigana As String = String.Empty

        '言語
        Private myLanguage As String = Language_Other

        ''' <summary>
        ''' Width used by DispAbbrNo when left-padding a numeric AbbrNo with zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        '検索文字
        Private mySearchKey As String = ""

        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' Default for myLanguage, and the value SetDefault restores.
        ''' </summary>
        Public Const Language_Other As String = "Other"

        'よく使われる短縮
        Private myWellUse As String = False

        ''' <summary>
        ''' Copied by Copy and compared by Equals, but not written by GetPackageDataRecord.
        ''' </summary>
        Private myEnableCommunicationSetting As String = ""

        Private mySendConfiguration As New CSendConfiguration

        Private myFaxConfiguration As New CFaxConfiguration

        '編集状態
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Private myReferLicence As New CReferLicence
        ''' <summary>
        ''' GetPackageDataRecord overwrites this with "Public" before writing a record, and
        ''' SetDefault restores the same value.
        ''' </summary>
        Private myAddressKind As String = "Public"

#Region " Property "
        '短縮No
        Public Property AbbrNo() As String
            Get
                Return Me.myAbbrNo
            End Get
            Set(ByVal _value As String)
                Me.myAbbrNo = _value
            End Set
        End Property

        '短縮名称
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal _value As String)
                Me.myName = _value
            End Set
        End Property

        '短縮名称よみ
        Public Property Furigana() As String
            Get
                Return Me.myFurigana
            End Get
            Set(ByVal _value As String)
                Me.myFurigana = _value
            End Set
        End Property

        '言語
        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal _value As String)
                Me.myLanguage = _value
            End Set
        End Property

        '検索文字
        Public Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal _value As String)
                Me.mySearchKey = _value
            End Set
        End Property

        'よく使われる短縮
        Public Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal _value As String)
                Me.myWellUse = _value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return Me.myEnableCommunicationSetting
            End Get
            Set(ByVal _value As String)
                Me.myEnableCommunicationSetting = _value
            End Set
        End Property

        'SendConfigration
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return Me.mySendConfiguration
            End Get
            Set(ByVal _value As CSendConfiguration)
                Me.mySendConfiguration = _value
            End Set
        End Property

        'FaxConfigration
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return Me.myFaxConfiguration
            End Get
            Set(ByVal _value As CFaxConfiguration)
                Me.myFaxConfiguration = _value
            End Set
        End Property

        '編集状態
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal _value As CEnumDefine.EEditFlag)
                Me.myEditFlag = _value
            End Set
        End Property
        'ReferLicence
        Public Property ReferLicence() As CReferLicence
            Get
                Return Me.myReferLicence
            End Get
            Set(ByVal _value As CReferLicence)
                Me.myReferLicence = _value
            End Set
        End Property
#End Region

#Region " Copy, Equals, SetDefault "
        'Abbr宣言
        Public Shadows Function Copy() As CAbbr
            ' Nested configuration objects are taken through their own Copy rather than by
            ' assigning the reference, so the new entry does not share those instances with this
            ' one.
            Dim _value As New CAbbr
            With _value
                .AbbrNo = Me.AbbrNo
                ' EditFlag is carried over, but OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are
                ' not assigned, so the copy starts with their initial values.
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
            End With
            Return _value
        End Function

        '同じ値を持っているかを確認する。
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' objInfo must not be Nothing. Each string field of this instance must also be
            ' non-Nothing, because Equals is called on it. The checks stop at the first field that
            ' differs.
            With objInfo
                If (Not (Me.AbbrNo.Equals(.AbbrNo))) Then
                    Return False
                End If

                If (Not (Me.Name.Equals(.Name))) Then
                    Return False
                End If

                If (Not (Me.Furigana.Equals(.Furigana))) Then
                    Return False
                End If

                If (Not (Me.Language.Equals(.Language))) Then
                    Return False
                End If

                If (Not (Me.SearchKey.Equals(.SearchKey))) Then
                    Return False
                End If

                ' Upper-casing both sides makes "true" and "True" compare equal, because WellUse
                ' is free text that may be written in different casing.
                If (Not (Me.WellUse.ToUpper.Equals(.WellUse.ToUpper))) Then
                    Return False
                End If

                If (Not (Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting))) Then
                    Return False
                End If

                ' Nested objects are compared with their own Equals. EditFlag, OldAbbrNo and the
                ' two link flags are never compared, so entries that differ only in those count as
                ' equal.
                If (Not (Me.SendConfiguration.Equals(.SendConfiguration))) Then
                    Return False
                End If

                If (Not (Me.FaxConfiguration.Equals(.FaxConfiguration))) Then
                    Return False
                End If

                If (Not (Me.ReferLicence.Equals(.ReferLicence))) Then
                    Return False
                End If

                If (Not (Me.AddressKind.Equals(.AddressKind))) Then
                    Return False
                End If
            End With

            Return True
        End Function

        'キー文字作成
        Public Function GetKeyString() As String
            ' Builds a multi-line key: Name, SearchKey and WellUse, each ended by CRLF, followed
            ' by the key string of the send address info.
            Dim _value As New StringBuilder

            _value.Append(Me.Name)
            _value.Append(Constants.vbCrLf)
            _value.Append(Me.SearchKey)
            _value.Append(Constants.vbCrLf)
            _value.Append(Me.WellUse)
            _value.Append(Constants.vbCrLf)

            'AddressInfo
            _value.Append(Me.SendConfiguration.AddressInfo.GetKeyString)

            Return _value.ToString
        End Function

        ''' <summary>
        ''' Column names for the package header, filled once by the shared constructor. The 62 names
        ''' line up position by position with the 62 paths in GetPackageDataRecord, so adding,
        ''' removing or moving a column means changing both lists in the same order.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        Shared Sub New()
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
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        Public Overloads Shared Function GetPackageHeader() As String
            Dim _value As New StringBuilder

            ' Joins all names with tabs, leaving no tab after the last name. The loop stops one
            ' short, and the last name is appended separately. This needs at least one name, which
            ' the shared constructor provides.
            For Index As Integer = 0 To m_PackageDataName.Count - 2
                _value.Append(m_PackageDataName(Index) + vbTab)
            Next
            _value.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return _value.ToString
        End Function

        'パッケージデータ作成
        Public Overloads Shared Function GetSmimePackageHeader() As String
            ' Column names for the S/MIME certificate records produced by
            ' GetSmimePackageDataRecord, in the same four-column order.
            Return "AddressType" & vbTab _
                    & "AddressNo" & vbTab _
                    & "CertSize" & vbTab _
                    & "CertData"
        End Function

        'パッケージデータ作成
        Public Overloads Shared Function GetPhotoPackageHeader() As String
            ' Column names for the photo records produced by GetPhotoPackageDataRecord; this
            ' header has an extra AddressKind column compared with the S/MIME header.
            Return "AddressType" & vbTab _
                    & "AddressKind" & vbTab _
                    & "AddressNo" & vbTab _
                    & "PhotoSize" & vbTab _
                    & "PhotoData"
        End Function

        'パッケージデータ作成
        Public Function GetSmimePackageDataRecord() As String
            Dim _value_size As Integer = 0
            ' Certificate data is held as hex text, so two characters make one byte. For example,
            ' "0A1B2C" has length 6 and gives a size of 3.
            Dim _value_smimeData As String = Me.SendConfiguration.AddressInfo.CertificationData

            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' Dividing with "/" gives a Double, and Convert.ToInt32 rounds it to the nearest
                ' even integer. An odd length of 7 therefore gives 4, while a length of 5 gives 2.
                _value_size = Convert.ToInt32(_value_smimeData.Length / 2)
            End If

            ' The record starts with the fixed address type "Abbr", then AbbrNo, the byte count
            ' and the certificate converted by the utility; with no certificate the size column is
            ' 0.
            Return "Abbr" & vbTab _
                    & Me.AbbrNo & vbTab _
                    & _value_size & vbTab _
                    & CDataUtility.ConvertHexDataToMimeData(_value_smimeData)
        End Function

        Public Function GetPhotoPackageDataRecord() As String
            Dim _value_size As Integer = 0
            ' Photo data is hex text as well, so its size is computed in the same way as the
            ' certificate size: half the character count, or 0 when there is no data.
            Dim _value_photoData As String = Me.SendConfiguration.AddressInfo.PhotoData

            If Not Me.SendConfiguration.AddressInfo.PhotoData Is Nothing Then
                _value_size = Convert.ToInt32(_value_photoData.Length / 2)
            End If

            ' AddressKind is written as the literal "Public" rather than read from the property,
            ' matching the column order of GetPhotoPackageHeader.
            Return "Abbr" & vbTab _
                    & "Public" & vbTab _
                    & Me.AbbrNo & vbTab _
                    & _value_size & vbTab _
                    & CDataUtility.ConvertHexDataToMimeData(_value_photoData)
        End Function

        Public Function GetPackageDataRecord() As String
            Dim _value As New StringBuilder
            Dim _path As String

            ' Each path is resolved against this object by CDataUtility.GetValueByPath. Dotted
            ' segments walk into the nested configuration objects, such as SendConfiguration, then
            ' AddressInfo, then FtpServerMode, then User. The order must match m_PackageDataName
            ' exactly.
            Dim paths() As String = {"AbbrNo" _
                                    , "Name" _
                                    , "SearchKey" _
                                    , "WellUse" _
                                    , "SendConfiguration.AddressInfo.SendMode" _
                                    , "ReferLicence.UseReferLicence" _
                                    , "ReferLicence.ReferPossibleLevel" _
                                    , "ReferLicence.ReferGroupNo" _
                                    , "SendConfiguration.AddressInfo.EmailMode.ToInfo" _
                                    , "SendConfiguration.AddressInfo.FtpServerMode.User" _
                                    , "SendConfiguration.AddressInfo.FtpServerMode.Password" _
                                    , "SendConfiguration.AddressInfo.FtpServerMode.Folder" _
                                    , "SendConfiguration.AddressInfo.FtpServerMode.Address" _
                                    , "SendConfiguration.AddressInfo.FtpServerMode.PortNo" _
                                    , "SendConfiguration.AddressInfo.FtpServerMode.Proxy" _
                                    , "SendConfiguration.AddressInfo.FtpServerMode.Anonymous" _
                                    , "SendConfiguration.AddressInfo.FtpServerMode.Passive" _
                                    , "SendConfiguration.AddressInfo.SmbMode.Host" _
                                    , "SendConfiguration.AddressInfo.SmbMode.User" _
                                    , "SendConfiguration.AddressInfo.SmbMode.Password" _
                                    , "SendConfiguration.AddressInfo.SmbMode.Folder" _
                                    , "SendConfiguration.AddressInfo.BoxMode.Name" _
                                    , "SendConfiguration.AddressInfo.BoxMode.BoxID" _
                                    , "SendConfiguration.AddressInfo.FaxMode.PhoneNumber" _
                                    , "SendConfiguration.AddressInfo.IfaxMode.ToInfo" _
                                    , "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber" _
                                    , "SendConfiguration.AddressInfo.IPAddressFaxMode.Host" _
                                    , "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo" _
                                    , "SendConfiguration.AddressInfo.SmimeData" _
                                    , "FaxConfiguration.FaxCommonMode.FaxCapability" _
                                    , "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo" _
                                    , "FaxConfiguration.FaxCommonMode.CommLine.CommLine" _
                                    , "FaxConfiguration.FaxCommonMode.Overseas" _
                                    , "FaxConfiguration.FaxCommonMode.Ecm" _
                                    , "FaxConfiguration.FaxCommonMode.V34Modem" _
                                    , "FaxConfiguration.FaxCommonMode.Check" _
                                    , "FaxConfiguration.NetworkFaxMode.Model" _
                                    , "FaxConfiguration.IfaxMode.Capability.IfaxCapability" _
                                    , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100" _
                                    , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200" _
                                    , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400" _
                                    , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600" _
                                    , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1" _
                                    , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2" _
                                    , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3" _
                                    , "FaxConfiguration.IfaxMode.Capability.Compression.Mh" _
                                    , "FaxConfiguration.IfaxMode.Capability.Compression.Mr" _
                                    , "FaxConfiguration.IfaxMode.Capability.Compression.Mmr" _
                                    , "SendConfiguration.AddressInfo.WebDavMode.User" _
                                    , "SendConfiguration.AddressInfo.WebDavMode.Password" _
                                    , "SendConfiguration.AddressInfo.WebDavMode.Folder" _
                                    , "SendConfiguration.AddressInfo.WebDavMode.Address" _
                                    , "SendConfiguration.AddressInfo.WebDavMode.PortNo" _
                                    , "SendConfiguration.AddressInfo.WebDavMode.Proxy" _
                                    , "SendConfiguration.AddressInfo.WebDavMode.Ssl" _
                                    , "AddressKind" _
                                    , "SendConfiguration.AddressInfo.ImageType" _
                                    , "SendConfiguration.AddressInfo.IconID" _
                                    , "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor" _
                                    , "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray" _
                                    , "Furigana" _
                                    , "Language"}

            ' The record always carries "Public" as AddressKind. Calling this method also changes
            ' the entry itself, so a later Equals against an entry with a different AddressKind
            ' returns False.
            Me.AddressKind = "Public"

            ' Values are joined by tabs, with none after the last value, giving the same column
            ' count as GetPackageHeader.
            For Index As Integer = 0 To paths.Length - 1
                _path = paths(Index)
                _value.Append(CDataUtility.GetValueByPath(Me, _path))
                If Index <> paths.Length - 1 Then
                    _value.Append(vbTab)
                End If
            Next
            Return _value.ToString
        End Function
#End Region

#Region " SetDefault "
        ''' <summary>
        ''' With _DoInit False, AbbrNo and EditFlag are kept, so the entry keeps its number and edit
        ''' state while its contents are cleared. With True, the number and flag are reset to those
        ''' of a new entry as well.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If (_DoInit) Then
                Me.myAbbrNo = ""
                Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = Language_Other
            ' Stores the text "False" in the same way as the field initializer.
            Me.myWellUse = False
            Me.myEnableCommunicationSetting = ""
            ' Nested objects are reset in place through their own SetDefault rather than replaced,
            ' so any outside reference to them sees the reset.
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myReferLicence.SetDefault()
            Me.myAddressKind = "Public"
            ' OldAbbrNo is cleared whatever the value of _DoInit.
            Me.OldAbbrNo = ""
        End Sub
#End Region

#Region " Property "
        ''' <summary>
        ''' Kept out of XML through its property and not carried by Copy or compared by Equals; it
        ''' holds a previous AbbrNo.
        ''' </summary>
        Private myOldAbbrNo As String = ""

        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return Me.myOldAbbrNo
            End Get
            Set(ByVal _value As String)
                Me.myOldAbbrNo = _value
            End Set
        End Property

        ''' <summary>
        ''' Display form of AbbrNo: a numeric value is padded to LENGTH_NUMBER digits, so "7"
        ''' becomes "0007". A value already four or more digits long, such as "12345", is returned
        ''' unchanged. A non-numeric or empty value gives "".
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                If (IsNumeric(Me.myAbbrNo)) Then
                    Return Me.myAbbrNo.PadLeft(CAbbr.LENGTH_NUMBER, "0"c)
                End If
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Boolean view of the WellUse text; XmlIgnore keeps only the WellUse string in serialized
        ''' XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing or "" reads as False. Any other text goes through CBool, which accepts
                ' "True" or "False" in any case, or a numeric string. Other text makes CBool throw
                ' InvalidCastException.
                If ((Me.myWellUse Is Nothing) OrElse ("".Equals(Me.myWellUse))) Then
                    Return False
                End If
                Return CBool(Me.myWellUse)
            End Get
            Set(ByVal _value As Boolean)
                ' The Boolean is stored as its text, "True" or "False", so the getter and WellUse
                ' see the same value.
                Me.myWellUse = _value
            End Set
        End Property

#End Region

#Region " Methods "
        ''' <summary>
        ''' True for the edit states that still hold a registered entry. Deleted, NotRegistered and
        ''' the error states give False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                        CEnumDefine.EEditFlag.Appended, _
                        CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for entries changed since loading, including Deleted; Registered counts as
        ''' unchanged.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                        CEnumDefine.EEditFlag.Appended, _
                        CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True when the entry is in either error state, including the duplicate error.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                        CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' The entry exists when it holds data or is in an error state. Or evaluates both
            ' calls, which only read the edit flag.
            Return Me.IsEntry _
                    Or Me.IsError
        End Function

        ''' <summary>
        ''' Groups the three box send modes so callers do not test each one.
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            Select Case Me.WhatIsMySendMode
                Case CEnumDefine.SendModeType.Box, _
                    CEnumDefine.SendModeType.BoxBody, _
                    CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '隠蔽
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Never assigned, so when SendMode matches none of the cases below, its default (zero)
            ' enum value is returned.
            Dim _value As CEnumDefine.SendModeType
            With Me.mySendConfiguration.AddressInfo
                ' Each stored send-mode string maps to the enum member of the same name. An empty
                ' string maps to NotRegistered, and any other text falls through to the default
                ' value.
                Select Case .SendMode
                    Case "Email"
                        Return CEnumDefine.SendModeType.Email
                    Case "Ftp"
                        Return CEnumDefine.SendModeType.Ftp
                    Case "Smb"
                        Return CEnumDefine.SendModeType.Smb
                    Case "Fax"
                        Return CEnumDefine.SendModeType.Fax
                    Case "Box"
                        Return CEnumDefine.SendModeType.Box
                    Case "Ifax"
                        Return CEnumDefine.SendModeType.Ifax
                    Case "Abbr"
                        Return CEnumDefine.SendModeType.Abbr
                    Case "GroupAbbr"
                        Return CEnumDefine.SendModeType.GroupAbbr
                    Case "UniversalSend"
                        Return CEnumDefine.SendModeType.UniversalSend
                    Case "None"
                        Return CEnumDefine.SendModeType.None
                    Case ""
                        Return CEnumDefine.SendModeType.NotRegistered

                    Case "BoxBody"
                        Return CEnumDefine.SendModeType.BoxBody
                    Case "BoxFiery"
                        Return CEnumDefine.SendModeType.BoxFiery
                    Case "SipFax"
                        Return CEnumDefine.SendModeType.SipFax
                    Case "IPAddressFax"
                        Return CEnumDefine.SendModeType.IPAddressFax
                    Case "WebDav"
                        Return CEnumDefine.SendModeType.WebDav

                End Select
            End With
            Return _value
        End Function

        '隠蔽
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Unlike WhatIsMySendMode, every path assigns this variable: "Scan" and "Fax" map to
            ' their members, and anything else, including an empty string, maps to DoNotCare.
            Dim _value As CEnumDefine.SendGroupType

            Dim _result As String = Me.mySendConfiguration.SendGroup

            '文字列をEnum値に置き換える処理
            Select Case _result
                Case "Scan"
                    _value = CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    _value = CEnumDefine.SendGroupType.Fax
                Case Else
                    _value = CEnumDefine.SendGroupType.DoNotCare
            End Select

            Return _value

        End Function

        '隠蔽
        Public Function IsSendGroupScan() As Boolean

            Dim _value As CEnumDefine.SendGroupType

            ' Goes through WhatIsMySendGroup, so a group string other than "Scan" gives False
            ' here.
            _value = WhatIsMySendGroup()

            Select Case _value
                Case CEnumDefine.SendGroupType.Scan
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        '隠蔽
        Public Function IsSendGroupFax() As Boolean

            Dim _value As CEnumDefine.SendGroupType

            ' Same mapping as IsSendGroupScan, returning True only for the Fax group.
            _value = WhatIsMySendGroup()

            Select Case _value
                Case CEnumDefine.SendGroupType.Fax
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        '隠蔽
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Returned unassigned when the model string is neither "Monochrome" nor "Color",
            ' giving the enum's default (zero) value.
            Dim _value As CEnumDefine.TargetModelType

            Dim _result As String = Me.myFaxConfiguration.NetworkFaxMode.Model

            '文字列をEnum値に置き換える処理
            Select Case _result
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select

            Return _value

        End Function
#End Region

        ''' <summary>
        ''' Serialized like the other public properties. "Public" is the default, and
        ''' GetPackageDataRecord forces that value.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' Runtime-only flag kept out of XML. Copy, Equals and SetDefault never touch it, so it
        ''' keeps whatever a caller last set.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean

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
        ''' Runtime-only flag handled like m_IsLinkedToTsi: excluded from XML and ignored by Copy,
        ''' Equals and SetDefault.
        ''' </summary>
        Private m_IsLinkedToForward As Boolean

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
