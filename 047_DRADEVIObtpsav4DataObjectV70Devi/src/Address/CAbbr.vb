' Holds one abbreviated-dial address entry and writes it out as tab-separated package text. Each
' instance owns its nested send, fax and refer-licence objects: Copy clones them, SetDefault
' resets them on the existing instances, and Equals hands them to their own Equals.
' GetPackageHeader and GetPackageDataRecord work as a pair. The shared list of column names built
' by the static constructor and the path array inside GetPackageDataRecord each have 62 entries in
' the same order, so each header column lines up with its value. The S/MIME and photo header and
' record methods form the same kind of pair with fixed columns. The EditFlag and send-mode helpers
' classify the entry from its stored enum and strings.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace Address

    ''' <summary>
    ''' 短縮データ情報クラス　Ver2
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Abbr")>
    Public Class CAbbr
#Region " Define Value "
        ''' <summary>
        ''' 短縮番号の文字長
        ''' </summary>
        ''' <remarks></remarks>
        Public Const LENGTH_NUMBER As Integer = 4
        ''' <summary>
        ''' Declared without As, so each constant takes String from its initializer. The constructor
        ''' and SetDefault both start an entry at Language_Other.
        ''' </summary>
        Public Const Language_Zh_Cn = "Zh_Cn"
        Public Const Language_Other = "Other"
#End Region

#Region " Field "

        Private myAbbrNo As String
        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' Holds a Boolean as text. The constructor and SetDefault assign False, which VB stores as
        ''' "False", and IsWellUse converts it back.
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        Private myEditFlag As CEnumDefine.EEditFlag
        Private myReferLicence As CReferLicence
        ''' <summary>
        ''' Set to "Public" by the constructor, by SetDefault and by each call to
        ''' GetPackageDataRecord.
        ''' </summary>
        Private myAddressKind As String
        ''' <summary>
        ''' Backs OldAbbrNo. SetDefault clears it, and Copy does not assign it, so a copy starts
        ''' with the constructor's empty string.
        ''' </summary>
        Private myOldAbbrNo As String
        ''' <summary>
        ''' Backs IsWriteFailDuringJobExecution. It is kept out of XML, but it is copied, compared
        ''' by Equals and reset to False by SetDefault.
        ''' </summary>
        Private myIsWriteFailDuringJobExecution As Boolean
        ''' <summary>
        ''' Header column names, filled once by the shared constructor and read by GetPackageHeader.
        ''' Their order must match the path array in GetPackageDataRecord.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection


#End Region

#Region " Property "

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

        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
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

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region

#Region " Construction & Destruction "
        ''' <summary>
        ''' Every string field starts as a non-Nothing value. Equals calls Equals on each of this
        ''' instance's strings, so a Nothing string there would throw. The nested objects are
        ''' created here, so Copy and SetDefault can call into them without a Nothing check.
        ''' </summary>
        Public Sub New()
            myAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            myWellUse = False
            myEnableCommunicationSetting = ""
            mySendConfiguration = New CSendConfiguration()
            myFaxConfiguration = New CFaxConfiguration()
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            myReferLicence = New CReferLicence()
            myAddressKind = "Public"
            myOldAbbrNo = ""
            myIsWriteFailDuringJobExecution = False
        End Sub

        '''<summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>新しいインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbr
            Dim obj As CAbbr

            obj = New CAbbr()

            obj.AbbrNo() = AbbrNo()
            obj.EditFlag = EditFlag()
            obj.Name() = Name()
            obj.Furigana = Furigana
            obj.Language = Language
            obj.SearchKey = SearchKey
            obj.WellUse = WellUse
            obj.EnableCommunicationSetting = EnableCommunicationSetting
            ' Nested objects are cloned through their own Copy, so later edits to the copy's send,
            ' fax or licence settings do not reach this instance.
            obj.SendConfiguration = SendConfiguration().Copy()
            obj.FaxConfiguration = FaxConfiguration().Copy()
            obj.ReferLicence = ReferLicence().Copy()
            obj.AddressKind = AddressKind()
            ' IsWriteFailDuringJobExecution is carried over even though it is kept out of XML.
            obj.IsWriteFailDuringJobExecution = IsWriteFailDuringJobExecution

            Return obj

        End Function

#End Region

#Region " Method "

        ''' <summary>
        ''' Compares field by field and returns False at the first difference. EditFlag, OldAbbrNo
        ''' and the two link flags are not compared, so entries that differ only in edit state count
        ''' as equal. A Nothing argument throws NullReferenceException. Because this shadows
        ''' Object.Equals rather than overriding it, code that goes through Object.Equals, such as
        ''' collection lookups, still compares references.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CAbbr) As Boolean

            Dim retObj As CAbbr = objInfo

            '比較するデータを指定
            If Not Me.AbbrNo.Equals(retObj.AbbrNo) Then Return False

            If Not Me.Name.Equals(retObj.Name) Then Return False
            If Not Me.Furigana.Equals(retObj.Furigana) Then Return False
            If Not Me.Language.Equals(retObj.Language) Then Return False

            If Not Me.SearchKey.Equals(retObj.SearchKey) Then Return False
            ' WellUse is compared case-insensitively, so "True" and "TRUE" match. The other
            ' strings use String.Equals, which is ordinal and case-sensitive.
            If Not Me.WellUse.ToUpper.Equals(retObj.WellUse.ToUpper) Then Return False

            If Not Me.EnableCommunicationSetting.Equals(retObj.EnableCommunicationSetting) Then Return False
            If Not Me.SendConfiguration.Equals(retObj.SendConfiguration) Then Return False
            If Not Me.FaxConfiguration.Equals(retObj.FaxConfiguration) Then Return False
            If Not Me.ReferLicence.Equals(retObj.ReferLicence) Then Return False
            If Not Me.AddressKind.Equals(retObj.AddressKind) Then Return False

            If Not Me.IsWriteFailDuringJobExecution.Equals(retObj.IsWriteFailDuringJobExecution) Then Return False

            'if reach here, the two objects are all the same.
            retObj = Nothing

            Return True

        End Function

        ''' <summary>
        ''' キー文字列取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Joins Name, SearchKey, WellUse and the address info's own key string with CRLF. For
            ' example, "Sales", "S" and "False" give "Sales", CRLF, "S", CRLF, "False", CRLF,
            ' followed by the address key.
            Dim stbReturn As New System.Text.StringBuilder

            stbReturn.Append(Name)
            stbReturn.Append(ControlChars.CrLf)
            stbReturn.Append(SearchKey)
            stbReturn.Append(ControlChars.CrLf)
            stbReturn.Append(WellUse)
            stbReturn.Append(ControlChars.CrLf)
            stbReturn.Append(SendConfiguration.AddressInfo.GetKeyString())

            Return stbReturn.ToString
        End Function

        ''' <summary>
        ''' Runs once, before the class is first used. The 62 names become the header columns in
        ''' this exact order, and each matches by position a path in GetPackageDataRecord, so
        ''' adding, removing or moving a column means changing both lists together.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection()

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
        ''' Produces a tab-separated header with no trailing tab. With isVLAN, a leading NetworkType
        ''' column is added to match the NW2 value that GetPackageDataRecord writes for the same
        ''' flag.
        ''' </summary>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String


            Dim builder As New System.Text.StringBuilder()


            If (isVLAN) Then
                builder.Append("NetworkType" & ControlChars.Tab)
            End If

            ' Stops one short of the end so that the final name, appended next, carries no tab.
            ' This assumes the list is not empty, which the shared constructor ensures.
            For index As Integer = 0 To m_PackageDataName.Count - 2

                builder.Append(m_PackageDataName(index) & ControlChars.Tab)
            Next

            builder.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return builder.ToString()

        End Function

        ''' <summary>
        ''' Four columns, or five with the NetworkType prefix, in the same order that
        ''' GetSmimePackageDataRecord writes its values.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            If (isVLAN) Then
                Return "NetworkType" & ControlChars.Tab & "AddressType" & ControlChars.Tab & "AddressNo" & ControlChars.Tab & "CertSize" & ControlChars.Tab & "CertData"
            Else
                Return "AddressType" & ControlChars.Tab & "AddressNo" & ControlChars.Tab & "CertSize" & ControlChars.Tab & "CertData"
            End If
        End Function

        ''' <summary>
        ''' Has no VLAN variant. Its AddressKind column pairs with the fixed "Public" that
        ''' GetPhotoPackageDataRecord writes.
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String
            Return "AddressType" & ControlChars.Tab & "AddressKind" & ControlChars.Tab & "AddressNo" & ControlChars.Tab & "PhotoSize" & ControlChars.Tab & "PhotoData"
        End Function

        ''' <summary>
        ''' Writes one S/MIME row. The row holds a literal "Abbr" address type, the abbreviation
        ''' number, the certificate size, and the certificate converted from hex by
        ''' CDataUtility.ConvertHexDataToMimeData.
        ''' </summary>
        Public Function GetSmimePackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim length As Integer = 0
            Dim SMIME_DATA As String = SendConfiguration.AddressInfo.CertificationData
            If (SendConfiguration.AddressInfo.CertificationData Is Nothing = False) Then
                ' The certificate is hex text with two characters per byte, so the size is half
                ' its length: "0A1B2C" gives 3. Convert.ToInt32 rounds a half to the nearest even
                ' number, so a length of 7 gives 4 and a length of 5 gives 2. When the data is
                ' Nothing, the size stays 0.
                length = Convert.ToInt32(SMIME_DATA.Length / 2)
            End If

            ' With isVLAN, the row gains the NW2 prefix that lines up with the NetworkType header
            ' column.
            If (isVLAN) Then
                Return "NW2" & ControlChars.Tab & "Abbr" & ControlChars.Tab & AbbrNo & ControlChars.Tab & length & ControlChars.Tab & CDataUtility.ConvertHexDataToMimeData(SMIME_DATA)
            Else
                Return "Abbr" & ControlChars.Tab & AbbrNo & ControlChars.Tab & length & ControlChars.Tab & CDataUtility.ConvertHexDataToMimeData(SMIME_DATA)
            End If
        End Function

        ''' <summary>
        ''' Uses the same layout and size rule as the S/MIME row, with photo data in place of the
        ''' certificate and a fixed "Public" address kind to match GetPhotoPackageHeader.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim length As Integer = 0
            Dim photoData As String = SendConfiguration.AddressInfo.PhotoData
            If (SendConfiguration.AddressInfo.PhotoData Is Nothing = False) Then
                length = Convert.ToInt32(photoData.Length / 2)
            End If

            Return "Abbr" & ControlChars.Tab & "Public" & ControlChars.Tab & AbbrNo & ControlChars.Tab & length & ControlChars.Tab & CDataUtility.ConvertHexDataToMimeData(photoData)

        End Function

        ''' <summary>
        ''' Produces one data row that matches GetPackageHeader. Each array entry is a dotted
        ''' property path that CDataUtility.GetValueByPath resolves against this instance, and the
        ''' values are joined with tabs.
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            Dim builder As New System.Text.StringBuilder()


            ' Holds 62 paths in the same order as the shared header list. Position n here fills
            ' header column n, so the two lists must change together.
            Dim fields() As String = { _
                "AbbrNo", _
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


            ' Overwrites this instance's AddressKind before it is read. The AddressKind column
            ' therefore always holds "Public", and calling this method changes the entry itself.
            AddressKind = "Public"

            If (isVLAN) Then
                builder.Append("NW2" & ControlChars.Tab)
            End If


            For i As Integer = 0 To fields.Length - 1

                Dim path As String = fields(i)
                builder.Append(CDataUtility.GetValueByPath(Me, path))

                ' Skips the tab after the last value so the row has exactly as many columns as the
                ' header.
                If (i <> fields.Length - 1) Then


                    builder.Append(ControlChars.Tab)
                End If
            Next

            Return builder.ToString

        End Function

        ''' <summary>
        ''' When _DoInit is True, this also clears AbbrNo and sets EditFlag back to NotRegistered.
        ''' When it is False, both are kept, so the entry keeps its number and edit state while its
        ''' contents are cleared.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            If _DoInit Then             '初期化/登録済

                '短縮番号
                myAbbrNo = ""
                '編集状態ステータス
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            '単独名
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            '検索キー

            mySearchKey = Language_Other
            myWellUse = False

            myEnableCommunicationSetting = ""
            ' The nested settings are reset through their own SetDefault on the existing
            ' instances, so any other reference to them sees the reset too.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            OldAbbrNo = ""


            ' IsLinkedToTsi and IsLinkedToForward are not touched here and keep their values.
            myIsWriteFailDuringJobExecution = False
        End Sub

        ''' <summary>
        ''' XmlIgnore keeps this property out of serialized XML, so it exists only in memory.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property

        ''' <summary>
        ''' Pads a numeric AbbrNo with leading zeros to four characters: "7" gives "0007", and
        ''' "12345" stays "12345". A non-numeric or empty AbbrNo shows as an empty string. The 4
        ''' equals LENGTH_NUMBER.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property DispAbbrNo() As String
            Get
                If (IsNumeric(myAbbrNo)) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                End If
                Return ""
            End Get
        End Property


        ''' <summary>
        ''' Gives a Boolean view of the text in WellUse. Nothing or an empty string reads as False;
        ''' otherwise CBool converts the text, so "True" or "1" give True. Text that is neither a
        ''' Boolean word nor a number throws InvalidCastException. Setting the property stores
        ''' "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsWellUse() As Boolean

            Get
                If (myWellUse Is Nothing OrElse "".Equals(myWellUse)) Then
                    Return False
                Else
                    Return CBool(myWellUse)
                End If
            End Get

            Set(ByVal value As Boolean)
                myWellUse = CStr(value)
            End Set

        End Property

        <Xml.Serialization.XmlIgnore()> Public Property IsWriteFailDuringJobExecution() As Boolean

            Get
                Return myIsWriteFailDuringJobExecution
            End Get

            Set(ByVal value As Boolean)
                myIsWriteFailDuringJobExecution = value
            End Set

        End Property


        ''' <summary>
        ''' True for Edited, Added and Registered; any other flag gives False. This overlaps
        ''' IsEdited on Added and Edited.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Edited, CEnumDefine.EEditFlag.Added, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Unlike IsEntry, this counts NotRegistered. Registered, and any flag not listed, gives
        ''' False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.Added, CEnumDefine.EEditFlag.Edited
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Invalid, CEnumDefine.EEditFlag.Failed
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' True for any of the five flags accepted by IsEntry or IsError: Edited, Added,
        ''' Registered, Invalid or Failed.
        ''' </summary>
        Public Function IsExist() As Boolean
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' Groups the three box send modes, so BoxBody and BoxFiery also count as box destinations.
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            Select Case WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.BoxBody,
                     CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' 送信方法の判断
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Matches SendMode case-sensitively against fixed names. In VB, Nothing compares equal
            ' to an empty string, so both map to NotRegistered. Any other text, such as "email",
            ' matches no Case, and the function returns SendModeType's default zero value.
            Select Case mySendConfiguration.AddressInfo.SendMode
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
        End Function

        ''' <summary>
        ''' 送信モードの判断
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Only an exact "Scan" or "Fax" is told apart. Anything else, including Nothing or an
            ' empty string, becomes DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan

                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax

                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select

        End Function

        Public Function IsSendGroupScan() As Boolean
            Select Case WhatIsMySendGroup()
                Case CEnumDefine.SendGroupType.Scan
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsSendGroupFax() As Boolean
            Return (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax)
        End Function

        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType

            ' Converts Model to String before matching. Any value other than "Monochrome" or
            ' "Color" leaves the function without a Return, which gives TargetModelType's default
            ' zero value.
            Select Case CType(myFaxConfiguration.NetworkFaxMode.Model, String)
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select

        End Function

        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        Private m_IsLinkedToTsi As Boolean
        ''' <summary>
        ''' Kept only in memory: it is XmlIgnore and is not copied, compared or reset by Copy,
        ''' Equals or SetDefault.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsLinkedToTsi As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        Private m_IsLinkedToForward As Boolean
        ''' <summary>
        ''' Handled the same way as IsLinkedToTsi.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsLinkedToForward As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

#End Region

    End Class

End Namespace
