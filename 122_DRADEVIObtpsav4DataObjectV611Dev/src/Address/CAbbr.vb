' Holds one address-book entry (number, name, reading, language, search key, well-use flag, send,
' fax and referral settings) and turns it into tab-separated package text for import/export. The
' constructor and SetDefault give every field a known value, so the comparison and export methods
' can read the nested configurations without null checks. Copy and Equals work member by member,
' delegating to the nested objects' own Copy and Equals. The shared constructor builds the package
' column names once, and GetPackageDataRecord emits values in the same order, so a header line and
' its data records line up column by column. The Is/WhatIs helpers classify the entry from its
' edit flag and from the string codes held in the nested send and fax settings.
Imports System
Imports System.Text
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace Address

    ''' <summary>
    ''' XmlSerializer writes this type under the element name "Abbr"; public read/write properties
    ''' without XmlIgnore are serialized, while OldAbbrNo, DispAbbrNo, IsWellUse,
    ''' IsWriteFailDuringJobExecution and the two link flags are left out.
    ''' </summary>
    <XmlType(TypeName:="Abbr")> _
    Public Class CAbbr
#Region "Declaration"
        ''' <summary>
        ''' Kept as text so it can hold an empty value for an entry with no number yet; DispAbbrNo
        ''' formats it for display.
        ''' </summary>
        Private myAbbrNo As String

        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' Holds "True"/"False" as text rather than a Boolean; IsWellUse is the typed view over
        ''' this field.
        ''' </summary>
        Private myWellUse As String

        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As Address.Parameter.CSendConfiguration
        Private myFaxConfiguration As Address.Parameter.CFaxConfiguration
        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError and IsExist; a new or fully reset entry starts as
        ''' NotRegistered.
        ''' </summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag
        Private myReferLicence As Address.Parameter.CReferLicence
        Private myAddressKind As String ' Use for ADRBOOK.xml synchro
        ''' <summary>
        ''' Never serialized (its property is XmlIgnore), so it only lives for the lifetime of the
        ''' in-memory object.
        ''' </summary>
        Private myOldAbbrNo As String
        Private myIsWriteFailDuringJobExecution As Boolean

        ''' <summary>
        ''' Same width as the literal 4 used by DispAbbrNo for zero padding.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

#End Region
#Region "New properties"

        Public Property AbbrNo() As String
            Get
                Return Me.myAbbrNo
            End Get
            Set(ByVal val As String)
                Me.myAbbrNo = val
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal val As String)
                Me.myName = val
            End Set
        End Property

        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal val As String)
                myFurigana = val
            End Set
        End Property

        Public Property Language() As String
            Get
                Return Me.myLanguage
            End Get
            Set(ByVal val As String)
                Me.myLanguage = val
            End Set
        End Property

        ''' <summary>
        ''' Value set for Language on a new entry is Language_Other; Language_Zh_Cn is the only
        ''' other named value here.
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

        Public Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal val As String)
                Me.mySearchKey = val
            End Set
        End Property

        Public Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal val As String)
                Me.myWellUse = val
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return Me.myEnableCommunicationSetting
            End Get
            Set(ByVal val As String)
                Me.myEnableCommunicationSetting = val
            End Set
        End Property

        Public Property SendConfiguration() As Address.Parameter.CSendConfiguration
            Get
                Return Me.mySendConfiguration
            End Get
            Set(ByVal val As Address.Parameter.CSendConfiguration)
                Me.mySendConfiguration = val
            End Set
        End Property

        Public Property FaxConfiguration() As Address.Parameter.CFaxConfiguration
            Get
                Return Me.myFaxConfiguration
            End Get
            Set(ByVal val As Address.Parameter.CFaxConfiguration)
                Me.myFaxConfiguration = val
            End Set
        End Property

        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal val As Device.Common.CEnumDefine.EEditFlag)
                Me.myEditFlag = val
            End Set
        End Property

        Public Property ReferLicence() As Address.Parameter.CReferLicence
            Get
                Return Me.myReferLicence
            End Get
            Set(ByVal val As Address.Parameter.CReferLicence)
                Me.myReferLicence = val
            End Set
        End Property

        ''' <summary>
        ''' Gives every string field a non-Nothing value and creates the three nested configuration
        ''' objects, which Equals, GetKeyString and the package methods depend on because they call
        ''' members on them directly.
        ''' </summary>
        Public Sub New()

            myAbbrNo = ""

            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' Implicit conversion stores the Boolean False as the string "False", so IsWellUse
            ' reads False and Equals compares "FALSE".
            myWellUse = False

            myEnableCommunicationSetting = ""
            mySendConfiguration = New Address.Parameter.CSendConfiguration
            myFaxConfiguration = New Address.Parameter.CFaxConfiguration
            myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            myReferLicence = New Address.Parameter.CReferLicence

            myAddressKind = "Public" ' Use for ADRBOOK.xml synchro
            myOldAbbrNo = ""
            myIsWriteFailDuringJobExecution = False
        End Sub

#End Region
#Region "Copy & Equals"
        ''' <summary>
        ''' Nested send, fax and referral settings are duplicated through their own Copy, so editing
        ''' the copy's nested objects leaves this entry untouched. OldAbbrNo and the Tsi/Forward
        ''' link flags are not carried over and stay at the constructor defaults in the copy.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim newObj As New CAbbr
            With newObj
                .AbbrNo = Me.AbbrNo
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

                ' Unqualified AddressKind here reads this instance's property, not the new
                ' object's.
                .AddressKind = AddressKind
                .IsWriteFailDuringJobExecution = Me.IsWriteFailDuringJobExecution
            End With

            Return (newObj)

        End Function

        ''' <summary>
        ''' Every string member on both sides must be non-Nothing, because String.Equals is called
        ''' on this instance's values. Comparison is case-sensitive except for WellUse. EditFlag,
        ''' OldAbbrNo and the link flags are not compared, so two entries that differ only in edit
        ''' state count as equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            With objInfo
                If Not Me.AbbrNo.Equals(.AbbrNo) Then Return False

                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Furigana.Equals(.Furigana) Then Return False
                If Not Me.Language.Equals(.Language) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                ' Upper-casing both sides makes "true" and "True" match, since WellUse may arrive
                ' as text from serialization.
                If Not Me.WellUse.ToUpper().Equals(.WellUse.ToUpper()) Then Return False

                If Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then Return False
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False

                If Not Me.AddressKind.Equals(.AddressKind) Then Return False
                If Not Me.IsWriteFailDuringJobExecution.Equals(.IsWriteFailDuringJobExecution) Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' Builds a CRLF-separated key from name, search key and well-use text, followed by the
        ''' address info's own key; e.g. Name "A", SearchKey "B", WellUse "False" gives "A", CRLF,
        ''' "B", CRLF, "False", CRLF, then the address key.
        ''' </summary>
        Public Function GetKeyString() As String

            Dim buf As New StringBuilder

            buf.Append(Name)
            buf.Append(vbCrLf)
            buf.Append(SearchKey)
            buf.Append(vbCrLf)
            buf.Append(WellUse)
            buf.Append(vbCrLf)
            buf.Append(SendConfiguration.AddressInfo.GetKeyString())

            Return buf.ToString

        End Function

#End Region
#Region "Handle data in package file"

        ''' <summary>
        ''' Column names of the package header, filled once by the shared constructor; their order
        ''' must match the path list in GetPackageDataRecord position by position (62 entries in
        ''' each).
        ''' </summary>
        Private Shared m_PackageDataName As New Specialized.StringCollection
        ''' <summary>
        ''' Runs once before any shared member of the class is first used, so GetPackageHeader
        ''' always sees the full list.
        ''' </summary>
        Shared Sub New()

            With m_PackageDataName
                .Add("AbbrNo")
                .Add("Name")
                .Add("SearchKey")
                .Add("WellUse")
                .Add("SendMode")
                .Add("UseReferLicence")
                .Add("ReferPossibleLevel")
                .Add("ReferGroupNo")
                .Add("EMailTo")
                .Add("FTPUser")
                .Add("FTPPassword")
                .Add("FTPFolder")
                .Add("FTPAddress")
                .Add("FTPPortNo")
                .Add("FTPProxy")
                .Add("FTPAnonymous")
                .Add("FTPPassive")
                .Add("SMBHost")
                .Add("SMBUser")
                .Add("SMBPassword")
                .Add("SMBFolder")
                .Add("BoxName")
                .Add("BoxID")
                .Add("FaxPhoneNumber")
                .Add("IfaxTo")
                .Add("SipFaxPhoneNumber")
                .Add("IPAddressFaxHost")
                .Add("IPAddressFax PortNo")
                .Add("SmimeData")
                .Add("FaxCapability")
                .Add("FaxCommLineAuto")
                .Add("FaxCommLineLine")
                .Add("FaxOverseas")
                .Add("FaxECM")
                .Add("FaxV34Modem")
                .Add("FaxCheck")
                .Add("NetworkFaxModel")
                .Add("IfaxCapability")
                .Add("Resol200_100")
                .Add("Resol200_200")
                .Add("Resol400_400")
                .Add("Resol600_600")
                .Add("FaxOriginalWidth1")
                .Add("FaxOriginalWidth2")
                .Add("FaxOriginalWidth3")
                .Add("Compression_Mh")
                .Add("Compression_Mr")
                .Add("Compression_Mmr")
                .Add("WebDavUser")
                .Add("WebDavPassword")
                .Add("WebDavFolder")
                .Add("WebDavAddress")
                .Add("WebDavPortNo")
                .Add("WebDavProxy")
                .Add("WebDavSsl")
                .Add("AddressKind")
                .Add("ImageType")
                .Add("IconID")
                .Add("Compression_JpegColor")
                .Add("Compression_JpegGray")
                .Add("Furigana")
                .Add("Language")
            End With

        End Sub

        ''' <summary>
        ''' Joins all column names with tabs and no trailing tab; the loop stops one short so the
        ''' last name is appended without a separator.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String

            Dim sBuff As New StringBuilder
            For index As Integer = 0 To m_PackageDataName.Count - 2
                sBuff.Append(m_PackageDataName.Item(index) + vbTab)
            Next index
            sBuff.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return sBuff.ToString

        End Function

        ''' <summary>
        ''' Four tab-separated columns that line up with the fields written by
        ''' GetSmimePackageDataRecord.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String

            Return "AddressType" & vbTab & _
                   "AddressNo" & vbTab & _
                   "CertSize" & vbTab & _
                   "CertData"

        End Function
        ''' <summary>
        ''' Five tab-separated columns that line up with the fields written by
        ''' GetPhotoPackageDataRecord, including the fixed AddressKind column.
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String

            Return "AddressType" & vbTab & _
                   "AddressKind" & vbTab & _
                   "AddressNo" & vbTab & _
                   "PhotoSize" & vbTab & _
                   "PhotoData"

        End Function
        ''' <summary>
        ''' Writes one S/MIME record: the literal type "Abbr", this entry's number, the certificate
        ''' size and the certificate converted from hex text by CDataUtility.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim completeAndEncodedSmimeData As String
            Dim iDataLength As Integer = 0

            completeAndEncodedSmimeData = Me.SendConfiguration.AddressInfo.CertificationData
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' The certificate is held as hex text with two characters per byte, so halving the
                ' length gives the byte count; e.g. "0A1B" has length 4 and yields 2. With no
                ' certificate the size stays 0.
                iDataLength = Convert.ToInt32(completeAndEncodedSmimeData.Length / 2)
            End If

            Return "Abbr" & vbTab & _
                   Me.AbbrNo & vbTab & _
                   CStr(iDataLength) & vbTab & _
                   CDataUtility.ConvertHexDataToMimeData(completeAndEncodedSmimeData)
        End Function

        ''' <summary>
        ''' Same layout as the S/MIME record plus an AddressKind column, written as the literal
        ''' "Public" whatever AddressKind holds.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim completeAndEncodedPhotoData As String
            Dim iDataLength As Integer = 0

            completeAndEncodedPhotoData = Me.SendConfiguration.AddressInfo.PhotoData
            If Me.SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                ' Photo data is hex text too; a 10-character string reports a size of 5 bytes.
                iDataLength = Convert.ToInt32(completeAndEncodedPhotoData.Length / 2)
            End If

            Return "Abbr" & vbTab & "Public" & vbTab & _
                   Me.AbbrNo & vbTab & _
                   CStr(iDataLength) & vbTab & _
                   CDataUtility.ConvertHexDataToMimeData(completeAndEncodedPhotoData)
        End Function

        ''' <summary>
        ''' Each path names a property reached from this object, read through
        ''' CDataUtility.GetValueByPath and joined with tabs and no trailing tab. Entry n of the
        ''' list supplies column n of GetPackageHeader, so adding, removing or reordering a column
        ''' means changing both lists together.
        ''' </summary>
        Public Function GetPackageDataRecord() As String

            Dim sBuff As New StringBuilder
            Dim sList() As String
            With sBuff

                sList = {"AbbrNo", _
                         "Name", _
                         "SearchKey", _
                         "WellUse", _
                         "SendConfiguration.AddressInfo.SendMode", _
                         "ReferLicence.UseReferLicence", _
                         "ReferLicence.ReferPossibleLevel", _
                         "ReferLicence.ReferGroupNo", _
                         "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                         "SendConfiguration.AddressInfo.FtpServerMode.User", _
                         "SendConfiguration.AddressInfo.FtpServerMode.Password", _
                         "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
                         "SendConfiguration.AddressInfo.FtpServerMode.Address", _
                         "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
                         "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
                         "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
                         "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                         "SendConfiguration.AddressInfo.SmbMode.Host", _
                         "SendConfiguration.AddressInfo.SmbMode.User", _
                         "SendConfiguration.AddressInfo.SmbMode.Password", _
                         "SendConfiguration.AddressInfo.SmbMode.Folder", _
                         "SendConfiguration.AddressInfo.BoxMode.Name", _
                         "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                         "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                         "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
                         "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                         "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
                         "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                         "SendConfiguration.AddressInfo.SmimeData", _
                         "FaxConfiguration.FaxCommonMode.FaxCapability", _
                         "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
                         "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
                         "FaxConfiguration.FaxCommonMode.Overseas", _
                         "FaxConfiguration.FaxCommonMode.Ecm", _
                         "FaxConfiguration.FaxCommonMode.V34Modem", _
                         "FaxConfiguration.FaxCommonMode.Check", _
                         "FaxConfiguration.NetworkFaxMode.Model", _
                         "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                         "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
                         "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
                         "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
                         "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                         "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
                         "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
                         "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
                         "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
                         "FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
                         "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                         "SendConfiguration.AddressInfo.WebDavMode.User", _
                         "SendConfiguration.AddressInfo.WebDavMode.Password", _
                         "SendConfiguration.AddressInfo.WebDavMode.Folder", _
                         "SendConfiguration.AddressInfo.WebDavMode.Address", _
                         "SendConfiguration.AddressInfo.WebDavMode.PortNo", _
                         "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
                         "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
                         "AddressKind", _
                         "SendConfiguration.AddressInfo.ImageType", _
                         "SendConfiguration.AddressInfo.IconID", _
                         "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", _
                         "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                         "Furigana", _
                         "Language" _
                        }
                ' Overwrites the entry's AddressKind before the values are read, so the exported
                ' AddressKind column is always "Public" and the object keeps that value after the
                ' call.
                Me.AddressKind = "Public"

                For index As Integer = 0 To sList.Length - 1

                    Dim val As String = sList(index)
                    sBuff.Append(CDataUtility.GetValueByPath(Me, val))
                    ' Skips the separator after the last value so the record has exactly one field
                    ' per header column.
                    If index <> sList.Length - 1 Then
                        sBuff.Append(vbTab)
                    End If

                Next index

            End With

            Return sBuff.ToString

        End Function

#End Region
        ''' <summary>
        ''' Resets the entry to defaults. With _DoInit False the number and edit flag are kept, so a
        ''' registered slot can be cleared without losing its identity. Nested configurations are
        ''' reset in place through their own SetDefault rather than replaced, so references to them
        ''' held elsewhere stay linked to this entry. The Tsi/Forward link flags are not touched.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            If _DoInit Then
                myAbbrNo = ""

                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If


            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            ' As in the constructor, this stores the text "False".
            myWellUse = False

            myEnableCommunicationSetting = ""
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()

            myAddressKind = "Public" ' Use for ADRBOOK.xml synchro
            Me.OldAbbrNo = ""
            myIsWriteFailDuringJobExecution = False
        End Sub

        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return Me.myOldAbbrNo
            End Get
            Set(ByVal val As String)
                Me.myOldAbbrNo = val
            End Set
        End Property

        ''' <summary>
        ''' Shows a numeric AbbrNo left-padded with zeros to four characters ("12" becomes "0012",
        ''' "12345" stays as is); any non-numeric value, including an empty number, shows as "".
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Typed view of the WellUse text: Nothing or "" read as False, otherwise the text goes
        ''' through CBool, so "True"/"False" in any letter case work. Setting it writes "True" or
        ''' "False".
        ''' </summary>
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
        ''' Runtime-only flag, kept out of XML; Copy and Equals still carry and compare it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWriteFailDuringJobExecution() As Boolean
            Get
                Return Me.myIsWriteFailDuringJobExecution
            End Get
            Set(ByVal value As Boolean)
                Me.myIsWriteFailDuringJobExecution = value
            End Set
        End Property

        ''' <summary>
        ''' True for entries that hold data in the book: Registered, Appended or Modified. Deleted
        ''' and NotRegistered are excluded.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                        CEnumDefine.EEditFlag.Appended, _
                        CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for entries with pending changes: Appended, Modified or Deleted. A Registered entry
        ''' with no changes is not counted.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                        CEnumDefine.EEditFlag.Appended, _
                        CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean ' Return True if EditFlag = OnError or OnErrorDuplicate
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' An entry exists when it holds data or is in an error state; Or evaluates both checks,
        ''' which only read the edit flag.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (Me.IsEntry Or Me.IsError)

        End Function

        ''' <summary>
        ''' Groups the three box send modes (Box, BoxBody, BoxFiery) under one test.
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            Select Case (Me.WhatIsMySendMode)
                Case CEnumDefine.SendModeType.Box, _
                        CEnumDefine.SendModeType.BoxBody, _
                        CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Maps the send-mode code in the address info to the enum by exact, case-sensitive match;
        ''' an empty code means NotRegistered, which differs from the explicit "None" code.
        ''' </summary>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            Dim sendModeString As String = Me.mySendConfiguration.AddressInfo.SendMode

            Select Case sendModeString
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
                Case Else
            End Select

        End Function

        ''' <summary>
        ''' Only the exact codes "Scan" and "Fax" are recognised; any other value, including Nothing
        ''' or a different letter case, gives DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            Dim myGroup As String = Me.mySendConfiguration.SendGroup
            Select Case myGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' Both group checks go through WhatIsMySendGroup, so they share its exact-match rule.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            Return (Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan)
        End Function

        Public Function IsSendGroupFax() As Boolean
            Return (Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax)
        End Function

        ''' <summary>
        ''' Reads the model code of the network fax settings; "Monochrome" and "Color" are matched
        ''' exactly.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            Dim myModel As String = Me.myFaxConfiguration.NetworkFaxMode.Model
            Select Case myModel
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' Serialized public property; the export methods write "Public" in its column whatever it
        ''' held before.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return Me.myAddressKind
            End Get
            Set(ByVal val As String)
                Me.myAddressKind = val
            End Set
        End Property


#Region "Adding relating property about TSI"
        ''' <summary>
        ''' Runtime-only link marker; it is not serialized, copied, compared or reset by SetDefault.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        <XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return Me.m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                Me.m_IsLinkedToTsi = value
            End Set
        End Property
#End Region
#Region "Adding relating property about Forward"
        ''' <summary>
        ''' Runtime-only link marker handled like IsLinkedToTsi: not serialized, copied, compared or
        ''' reset.
        ''' </summary>
        Private m_IsLinkedToForward As Boolean
        <XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return Me.m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                Me.m_IsLinkedToForward = value
            End Set
        End Property
#End Region
    End Class

End Namespace
