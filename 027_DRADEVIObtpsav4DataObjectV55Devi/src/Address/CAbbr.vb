' Models one abbreviated-dial address entry and turns it into the tab-separated records of an
' address package. The flat fields hold identity and display text, and three nested objects hold
' send settings, fax settings and reference licence data. Copy, Equals and GetKeyString all walk
' the same set of members, so a new field must be added to each one that should see it. The
' package header comes from a shared list of column names. GetPackageDataRecord reads values by
' property path in the same column order, so the two lists must stay in step. The edit flag drives
' the IsEntry, IsEdited, IsError and IsExist checks, and the send mode and send group strings are
' mapped onto enum values.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports System.Text
Imports System.Diagnostics
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Collections.Specialized

Namespace Address
	''' <summary>
	''' XmlSerializer writes and reads this type under the element type name "Abbr". Every public
	''' read/write property without XmlIgnore takes part in that serialization.
	''' </summary>
	<XmlTypeAttribute(TypeName:="Abbr")> _
	Public Class CAbbr
        Private myAbbrNo As String = ""
        Private myName As String = ""
        Private myFurigana As String = String.Empty
        ''' <summary>
        ''' New entries start with the "Other" language constant rather than an empty string.
        ''' </summary>
        Private myLanguage As String = Language_Other
        Private mySearchKey As String = ""
		''' <summary>
		''' The Boolean False is converted to its text form here, so the field starts as "False".
		''' WellUse stays a string so that it can be serialized and packaged as text, and IsWellUse
		''' gives the Boolean view of it.
		''' </summary>
		Private myWellUse As String = False
		Private myEnableCommunicationSetting As [String] = ""
		''' <summary>
		''' The three nested objects are created eagerly, so Copy, Equals, GetKeyString and
		''' SetDefault can dereference them without checking for Nothing on a fresh instance.
		''' </summary>
		Private mySendConfiguration As CSendConfiguration = New CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration = New CFaxConfiguration
        ''' <summary>
        ''' A new instance counts as NotRegistered, so IsEntry, IsEdited and IsError all return
        ''' False until the flag is changed.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        Private myReferLicence As CReferLicence = New CReferLicence
        ''' <summary>
        ''' Defaults to "Public", the same value that SetDefault restores and that
        ''' GetPackageDataRecord forces before it builds a record.
        ''' </summary>
        Private myAddressKind As [String] = "Public"

        ''' <summary>
        ''' This is the pad width DispAbbrNo uses for numeric entry numbers.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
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

        ''' <summary>
        ''' Holds the flag as free text. Equals compares it without regard to case, so "true" and
        ''' "True" count as the same value.
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new entry member by member. The three nested objects are duplicated through
        ''' their own Copy methods, so editing the copy's settings does not touch this entry's
        ''' objects. OldAbbrNo and the two IsLinkedTo flags are not carried over, so on a copy they
        ''' start at their defaults.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim myNewCopy As New CAbbr
            With myNewCopy
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Calls Copy on the nested object rather than assigning the reference, which would
                ' leave both entries sharing one settings object.
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                .AddressKind = Me.AddressKind
            End With
            Return myNewCopy
        End Function

        ''' <summary>
        ''' Compares field by field and returns False at the first difference. EditFlag, OldAbbrNo
        ''' and the IsLinkedTo flags are not compared, so an edited and an unedited entry with the
        ''' same content are equal. The comparison is an overload that takes CAbbr, not an override
        ''' of Object.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean

            With objInfo
                If Me.AbbrNo.Equals(.AbbrNo) = False Then
                    Return False
                End If

                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If

                If Me.Furigana.Equals(.Furigana) = False Then
                    Return False
                End If

                If Me.Language.Equals(.Language) = False Then
                    Return False
                End If

                If Me.SearchKey.Equals(.SearchKey) = False Then
                    Return False
                End If

                ' WellUse is the only text field compared without regard to case. Every other
                ' string comparison here is ordinal and case-sensitive.
                If Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) = False Then
                    Return False
                End If

                If Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then
                    Return False
                End If

                ' The nested objects are compared through their own Equals methods, so what counts
                ' as equal there depends on those classes.
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then
                    Return False
                End If

                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then
                    Return False
                End If

                If Me.ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If

                If Me.AddressKind.Equals(.AddressKind) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' Joins Name, SearchKey, WellUse and the address info's own key string, with CRLF between
        ''' them. AbbrNo is not included, so two entries with different numbers but the same content
        ''' give the same key.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim myBuilder As StringBuilder = New StringBuilder()
            myBuilder.Append(Me.Name)
            myBuilder.Append(ControlChars.CrLf)
            myBuilder.Append(Me.SearchKey)
            myBuilder.Append(ControlChars.CrLf)
            myBuilder.Append(Me.WellUse)
            myBuilder.Append(ControlChars.CrLf)
            myBuilder.Append(Me.SendConfiguration.AddressInfo.GetKeyString)
            Return myBuilder.ToString
        End Function

        ''' <summary>
        ''' Holds the header column names in package order. It is filled once and read by
        ''' GetPackageHeader.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' The shared constructor runs once, before the first use of any shared member, so
        ''' GetPackageHeader always sees the full list of 62 names. Position i here must name the
        ''' value at position i of the path array in GetPackageDataRecord.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection()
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

        ''' <summary>
        ''' Joins the column names with tabs, with no tab after the last one, to produce the header
        ''' line that matches GetPackageDataRecord.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim builder As New StringBuilder

            ' The loop stops one short of the end so that the last name can be added without a
            ' trailing tab. For the 62 names it adds entries 0 to 60 with tabs, then entry 61 on
            ' its own.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                builder.Append(m_PackageDataName(i) & vbTab)
            Next

            builder.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return builder.ToString
        End Function

        ''' <summary>
        ''' Gives the header for certificate records. Its four columns line up with the fields that
        ''' GetSmimePackageDataRecord writes.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String

            Return "AddressType" & vbTab & _
                   "AddressNo" & vbTab & _
                   "CertSize" & vbTab & _
                   "CertData"
        End Function

        ''' <summary>
        ''' Gives the header for photo records. Its five columns line up with the fields that
        ''' GetPhotoPackageDataRecord writes.
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String

            Return "AddressType" & vbTab & _
                   "AddressKind" & vbTab & _
                   "AddressNo" & vbTab & _
                   "PhotoSize" & vbTab & _
                   "PhotoData"
        End Function


        ''' <summary>
        ''' Writes one certificate record: the literal type "Abbr", the entry number, the byte size
        ''' and the certificate data converted from hex by CDataUtility.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String

            Dim myCertSize As Integer = 0
            Dim myCertData As String = Me.SendConfiguration.AddressInfo.CertificationData

            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' The certificate is stored as hex text with two characters per byte, so the size
                ' is half the string length. For example, 512 hex characters give a size of 256.
                ' The result of the division is converted to the Integer variable.
                myCertSize = (myCertData.Length / 2)
            End If

            Return "Abbr" & vbTab & _
                   Me.AbbrNo & vbTab & _
                   myCertSize & vbTab & _
                   CDataUtility.ConvertHexDataToMimeData(myCertData)
        End Function

        ''' <summary>
        ''' Writes one photo record in the same way as the certificate record, with the photo's byte
        ''' size taken as half its hex length.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String

            Dim myPhotoSize As Integer = 0
            Dim myPhotoData As String = Me.SendConfiguration.AddressInfo.PhotoData

            If Me.SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                myPhotoSize = (myPhotoData.Length / 2)
            End If

            ' The AddressKind column is always written as the literal "Public" here, whatever
            ' value myAddressKind holds.
            Return "Abbr" & vbTab & _
                   "Public" & vbTab & _
                   Me.AbbrNo & vbTab & _
                   myPhotoSize & vbTab & _
                   CDataUtility.ConvertHexDataToMimeData(myPhotoData)
        End Function

        ''' <summary>
        ''' Builds one tab-separated data row by reading each listed property path from this entry
        ''' with CDataUtility.GetValueByPath. The output columns follow the path order.
        ''' </summary>
        Public Function GetPackageDataRecord() As String

            ' There are 62 paths, in the same order as the names in m_PackageDataName. For
            ' example, the fifth path reads AddressInfo.SendMode for the "SendMode" column. When a
            ' column is added, removed or reordered, both lists must change together.
            Dim myPath() As String = New String() {"AbbrNo", _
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
                                               "Language"}

            ' This assignment changes the entry itself, not just the output. After any call,
            ' AddressKind is "Public", and that is the value the "AddressKind" column then reads.
            Me.AddressKind = "Public"
            Dim myBuilder As StringBuilder = New StringBuilder
            Dim myTargetProp As String

            For i As Integer = 0 To myPath.Length - 1
                myTargetProp = myPath(i)
                ' A tab is written only between values, so the row has the same column count as
                ' the header. An empty value still takes its own column.
                myBuilder.Append(CDataUtility.GetValueByPath(Me, myTargetProp))
                If i <> myPath.Length - 1 Then
                    myBuilder.Append(ControlChars.Tab)
                End If
            Next

            ' This trace output goes to debug listeners only in builds where DEBUG is defined.
            Debug.WriteLine(myBuilder.ToString)

            Return myBuilder.ToString()
        End Function

        ''' <summary>
        ''' Resets the entry's content to its initial values. With _DoInit set to False, AbbrNo and
        ''' EditFlag are kept, so a registered slot can be cleared without losing its number or
        ''' state. OldAbbrNo is cleared in both cases.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            ' As in the field initializer, the Boolean is stored as the string "False".
            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The nested objects are reset in place through their own SetDefault methods rather
            ' than replaced, so any outside reference to them stays valid and sees the reset
            ' values.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            OldAbbrNo = ""
        End Sub

        ''' <summary>
        ''' OldAbbrNo is excluded from XML and is not included in Copy or Equals, so it exists only
        ''' on the live instance.
        ''' </summary>
        Private myOldAbbrNo As [String] = ""

        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Gives AbbrNo zero-padded to LENGTH_NUMBER digits when it is numeric. For example, "7"
        ''' becomes "0007", and "12345" is longer than the width so it stays unchanged. A
        ''' non-numeric or empty number shows as "".
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                If IsNumeric(myAbbrNo) = True Then
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' Gives a Boolean view of the WellUse text. Nothing or an empty string reads as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                End If

                ' CBool accepts "True" or "False" in any case, and numeric text reads as True when
                ' it is non-zero. Other text makes CBool throw InvalidCastException.
                Return CBool(myWellUse)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores the Boolean as the text "True" or "False", which WellUse and
                ' the package row then carry.
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' Counts an entry as present when it is Registered, Appended or Modified. A Deleted entry
        ''' is not counted.
        ''' </summary>
        Public Function IsEntry() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered
                    Return True
                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>
        ''' Counts any pending change, including Deleted. A Registered entry that has not been
        ''' touched is not counted as edited.
        ''' </summary>
        Public Function IsEdited() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Modified, _
                    EEditFlag.Appended, _
                    EEditFlag.Deleted

                    Return True

                Case Else

                    Return False

            End Select

        End Function

        ''' <summary>
        ''' Reports both error states, the general one and the duplicate one.
        ''' </summary>
        Public Function IsError() As Boolean

            Select Case myEditFlag
                Case EEditFlag.OnError, _
                    EEditFlag.OnErrorDuplicate

                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' An entry exists when it is present or in error. Or evaluates both sides here, which has
        ''' no effect because both checks only read the flag.
        ''' </summary>
        Public Function IsExist() As Boolean

            Return IsEntry() Or IsError()

        End Function

        ''' <summary>
        ''' Treats all three box send modes as the box type.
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
        ''' Maps the send mode text to SendModeType with case-sensitive matches. For example, "Ftp"
        ''' gives Ftp, but "FTP" matches no case.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email" : Return SendModeType.Email
                Case "Ftp" : Return SendModeType.Ftp
                Case "Smb" : Return SendModeType.Smb
                Case "Fax" : Return SendModeType.Fax
                Case "Box" : Return SendModeType.Box
                Case "Ifax" : Return SendModeType.Ifax
                Case "Abbr" : Return SendModeType.Abbr
                Case "GroupAbbr" : Return SendModeType.GroupAbbr
                Case "UniversalSend" : Return SendModeType.UniversalSend
                Case "None" : Return SendModeType.None
                ' An empty send mode means the send type is not registered, which is different
                ' from the explicit "None" value.
                Case "" : Return SendModeType.NotRegistered
                Case "BoxBody" : Return SendModeType.BoxBody
                Case "BoxFiery" : Return SendModeType.BoxFiery
                Case "SipFax" : Return SendModeType.SipFax
                Case "IPAddressFax" : Return SendModeType.IPAddressFax
                Case "WebDav" : Return SendModeType.WebDav
            End Select

        End Function

        ''' <summary>
        ''' Maps the send group text to a group type. Anything other than "Scan" or "Fax", including
        ''' an empty string, gives DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType

            Select Case mySendConfiguration.SendGroup
                Case "Scan" : Return SendGroupType.Scan
                Case "Fax" : Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select

        End Function

        ''' <summary>
        ''' This is true only for the Scan group. DoNotCare counts as neither scan nor fax.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean

            If WhatIsMySendGroup() = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If

        End Function

        Public Function IsSendGroupFax() As Boolean

            If WhatIsMySendGroup() = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Maps the network fax model text to a target model, with the matches "Monochrome" and
        ''' "Color".
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType

            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome" : Return TargetModelType.Monochrome
                Case "Color" : Return TargetModelType.Color
            End Select

        End Function
        ''' <summary>
        ''' AddressKind is serialized and packaged, and it is included in both Copy and Equals.
        ''' </summary>
        Public Property AddressKind() As String
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
            Get
                Return myAddressKind
            End Get
        End Property

        ''' <summary>
        ''' This link flag and the one below are excluded from XML and left out of Copy and Equals,
        ''' so they describe only the current instance.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        <XmlIgnoreAttribute()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return (m_IsLinkedToTsi)
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToTsi = Value
            End Set
        End Property

        Private m_IsLinkedToForward As Boolean
        <XmlIgnoreAttribute()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return (m_IsLinkedToForward)
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToForward = Value
            End Set
        End Property


    End Class
End Namespace
