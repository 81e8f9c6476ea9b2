' Holds one address-book entry: number, name, reading, language, search key and frequent-use flag,
' plus nested send, fax and reference-licence settings, and an edit flag that tracks its
' registration state. The object is XML-serialized under the type name Abbr; properties marked
' XmlIgnore are runtime-only views or flags. Copy and Equals hand the nested objects to their own
' Copy and Equals. For export, a shared column-name list built once gives the header row, and
' GetPackageDataRecord emits one tab-separated row whose columns must line up with that list by
' position; separate header and record pairs cover certificate and photo data. The Is... and
' WhatIsMy... helpers turn the edit flag and stored strings into enum values or yes/no answers.
Option Strict Off
Option Explicit On

Namespace Address
    ''' <summary>
    '''     電話帳情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Abbr")> Public Class CAbbr

        ''' <summary>
        ''' 共通部分です。
        ''' </summary>
        ''' <remarks></remarks>
        Private myAbbrNo As String
        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' Stored as text rather than Boolean. The constructor and SetDefault assign False, which
        ''' Option Strict Off turns into the string "False", and IsWellUse converts the text back.
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        ''' <summary>
        ''' 送信情報
        ''' </summary>
        ''' <remarks></remarks>
        Private mySendConfiguration As Parameter.CSendConfiguration

        ''' <summary>
        ''' FAX情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxConfiguration As Parameter.CFaxConfiguration

        ''' <summary>
        ''' 編集情報、初期状態では未登録未削除状態
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As Common.CEnumDefine.EEditFlag

        ''' <summary>
        ''' Created in the constructor and passed through its own Copy by Copy. Its three values
        ''' feed the ReferLicence columns of the package record.
        ''' </summary>
        Private myReferLicence As Parameter.CReferLicence

        ''' <summary>
        ''' Starts as "Public". GetPackageDataRecord also overwrites it with "Public" before
        ''' exporting, so the exported AddressKind column always carries that value.
        ''' </summary>
        Private myAddressKind As String

        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Language defaults to Language_Other in both the constructor and SetDefault;
        ''' Language_Zh_Cn is the only other language value named here.
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

        '2013/05/12 SR MHCのデフォルト言語は「Other」
        Private myOldAbbrNo As String

        ''' <summary>
        ''' Runtime-only flag: its property is XmlIgnore, so it is not serialized, yet Copy
        ''' transfers it and Equals compares it.
        ''' </summary>
        Private myIsWriteFailDuringJobExecution As Boolean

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
            'Language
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

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError and IsExist. Copy transfers it, but Equals does not
        ''' compare it, so entries that differ only in edit state are equal.
        ''' </summary>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' Leaves every string non-Nothing and every nested object allocated. Equals, GetKeyString
        ''' and the package methods rely on this because they call members on these values without
        ''' null checks.
        ''' </summary>
        Public Sub New()
            '1.Abbrノードの設定
            myAbbrNo = ""
            '2.AbbrInfoノードの設定
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' Option Strict Off converts False to the string "False" here.
            myWellUse = False
            myEnableCommunicationSetting = ""
            '3 SendConfigurationノードの設定
            mySendConfiguration = New Parameter.CSendConfiguration()
            '4 FaxConfigurationノードの設定
            myFaxConfiguration = New Parameter.CFaxConfiguration()

            ' A fresh entry is NotRegistered, so IsEntry, IsEdited, IsError and IsExist all return
            ' False until the flag is changed.
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered

            myReferLicence = New Parameter.CReferLicence()

            myAddressKind = "Public"

            myOldAbbrNo = ""

            myIsWriteFailDuringJobExecution = False

        End Sub

        ''' <summary>
        ''' Builds a new instance through the constructor, then overwrites it field by field. The
        ''' send, fax and licence objects are passed through their own Copy methods instead of
        ''' assigning this entry's references.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim oAbbr As CAbbr = New CAbbr()
            With oAbbr
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                .AddressKind = Me.AddressKind
                .IsWriteFailDuringJobExecution = Me.IsWriteFailDuringJobExecution
            End With
            'コピーして値を設定したオブジェクトを返す。
            Return oAbbr
        End Function

        ''' <summary>
        ''' Compares field by field and returns False at the first difference. objInfo and every
        ''' string field on both sides must be non-Nothing, since each check calls Equals or ToUpper
        ''' on them directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean

            With CType(objInfo, CAbbr)
                If Not Me.AbbrNo.Equals(.AbbrNo) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                If Not Me.Furigana.Equals(.Furigana) Then
                    Return False
                End If

                If Not Me.Language.Equals(.Language) Then
                    Return False
                End If

                If Not Me.SearchKey.Equals(.SearchKey) Then
                    Return False
                End If

                ' 202-01-28_23025_02_2014-09-16
                If Not Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) Then
                    Return False
                End If

                If Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then
                    Return False
                End If

                ' Nested settings decide their own equality through their Equals methods.
                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                    Return False
                End If

                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                    Return False
                End If

                If Not Me.ReferLicence.Equals(.ReferLicence) Then
                    Return False
                End If

                If Not Me.AddressKind.Equals(.AddressKind) Then
                    Return False
                End If

                If Not Me.IsWriteFailDuringJobExecution.Equals(.IsWriteFailDuringJobExecution) Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' Joins Name, SearchKey and WellUse, each followed by CRLF, then appends the address
        ''' part's own key string. For Name "A", SearchKey "a" and WellUse "False", the result
        ''' starts A, CRLF, a, CRLF, False, CRLF. SendConfiguration.AddressInfo must be set.
        ''' </summary>
        Public Function GetKeyString() As String

            Dim oStr As New System.Text.StringBuilder
            oStr.Append(Me.Name)
            oStr.Append(vbCrLf)
            oStr.Append(Me.SearchKey)
            oStr.Append(vbCrLf)
            oStr.Append(Me.WellUse)
            oStr.Append(vbCrLf)
            oStr.Append(Me.SendConfiguration.AddressInfo.GetKeyString)
            Return oStr.ToString

        End Function

#Region "Packageデータを生成する。"

        ''' <summary>
        ''' Column names of the package header. Their order must match arrPath in
        ''' GetPackageDataRecord position for position (both hold 62 entries), because a row is
        ''' paired with the header only by position, never by name. Add or move a column in both
        ''' places together.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Runs once, before the class is first used, so the column list is filled before any
        ''' shared header call reads it.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection()
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("Name")
            m_PackageDataName.Add("SearchKey")
            m_PackageDataName.Add("WellUse")
            'sendConfiguration
            m_PackageDataName.Add("SendMode")
            '■Scan認証連携対応 START 2019/04/01
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            '■Scan認証連携対応 END 2019/04/01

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
            m_PackageDataName.Add("SipFaxPhoneNumber")                          ''<-20190712
            m_PackageDataName.Add("IPAddressFaxHost")                           ''<-20190712
            m_PackageDataName.Add("IPAddressFax PortNo")                        ''<-20190712

            m_PackageDataName.Add("SmimeData")

            'FaxConfiguration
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

            '2013/04 Add Start 
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
            '2013/04 Add End
        End Sub

        ''' <summary>
        ''' Joins every column name with a tab between names and none after the last, so names A, B,
        ''' C give A, tab, B, tab, C. The loop stops at Count - 2 so the final name can be appended
        ''' separately without a trailing tab.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            '説明:Packageヘッダを返す。 

            Dim oResult As New System.Text.StringBuilder

            Dim i As Integer = 0
            For i = 0 To m_PackageDataName.Count - 2
                oResult.Append(m_PackageDataName(i) & vbTab)
            Next
            oResult.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return oResult.ToString()
        End Function

        ''' <summary>
        ''' Column layout for the certificate rows written by GetSmimePackageDataRecord, which emits
        ''' the same four fields in this order.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            '説明:Packageヘッダを返す。 
            Dim oResult As String = "AddressType" & vbTab & _
                "AddressNo" & vbTab & _
                "CertSize" & vbTab & _
                "CertData"
            Return oResult
        End Function

        ''' <summary>
        ''' Column layout for GetPhotoPackageDataRecord rows; unlike the certificate layout, it
        ''' carries an AddressKind column between type and number.
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String
            '説明:Packageヘッダを返す。 
            Dim oResult As String = "AddressType" & vbTab & _
                "AddressKind" & vbTab & _
                "AddressNo" & vbTab & _
                "PhotoSize" & vbTab & _
                "PhotoData"
            Return oResult
        End Function

        ''' <summary>
        ''' Builds one certificate row: the literal "Abbr", the entry number, the byte size and the
        ''' converted certificate data, tab-separated to match GetSmimePackageHeader.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim iSize As Integer = 0
            Dim strData As String = Me.SendConfiguration.AddressInfo.CertificationData
            Dim oResult As String
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' The certificate is held as hex text, two characters per byte, so halving the
                ' length gives the byte count: "0A1B2C" has 6 characters and yields 3. When the
                ' data is Nothing, the size stays 0.
                iSize = Convert.ToInt32(strData.Length / 2)
            End If
            oResult = "Abbr" & vbTab & Me.AbbrNo & vbTab & iSize & vbTab & _
                DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(strData)
            Return oResult
        End Function

        ''' <summary>
        ''' Same shape as the certificate row but for photo data. The AddressKind column is always
        ''' written as "Public", whatever the AddressKind property holds.
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim iSize As Integer = 0
            Dim strData As String = Me.SendConfiguration.AddressInfo.PhotoData
            Dim oResult As String
            If Me.SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                ' Photo data is hex text too, so its byte count is half its length; Nothing leaves
                ' the size at 0.
                iSize = Convert.ToInt32(strData.Length / 2)
            End If
            oResult = "Abbr" & vbTab & "Public" & vbTab & Me.AbbrNo & vbTab & iSize & vbTab & _
                DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(strData)
            Return oResult
        End Function


        ''' <summary>
        ''' Produces the data row that matches GetPackageHeader. Each dotted path in arrPath is
        ''' handed, together with this entry, to GetValueByPath, and the results are joined in array
        ''' order. The array must therefore stay aligned with m_PackageDataName.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim oResult As New System.Text.StringBuilder
            Dim strPath As String
            Dim arrPath() As String = New String() {"AbbrNo", "Name", "SearchKey", "WellUse", _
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
            ' Writes "Public" into this entry's AddressKind before it is read. Calling this method
            ' therefore changes the object, and the AddressKind column always exports as "Public".
            AddressKind = "Public"
            Dim i As Integer = 0
            For i = 0 To arrPath.Length - 1
                strPath = arrPath(i)

                oResult.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, strPath))
                ' A tab goes after every value except the last, mirroring GetPackageHeader, so
                ' header and row have the same column count.
                If i <> arrPath.Length - 1 Then
                    oResult.Append(vbTab)
                End If
            Next
            Return oResult.ToString()
        End Function


#End Region

        ''' <summary>
        ''' Clears the entry's contents. With _DoInit False, the number and edit flag survive, so
        ''' the entry keeps its slot and status while everything else is cleared; True also clears
        ''' those two. Nested settings are reset in place through their own SetDefault rather than
        ''' replaced, so references to them held elsewhere see the reset.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            myWellUse = False
            myEnableCommunicationSetting = ""
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            ' Goes through the property, whose setter only stores the value.
            OldAbbrNo = ""

            myIsWriteFailDuringJobExecution = False

        End Sub

        '2013/05/12 スカサー対応
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
         Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property
        ''' <summary>
        ''' Display form of the number. A numeric value is left-padded with zeros to four
        ''' characters, so "7" shows as "0007", while "12345" is returned unchanged because PadLeft
        ''' never truncates. Anything IsNumeric rejects, including an empty number, shows as an
        ''' empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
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
        ''' Boolean view of the text WellUse field, excluded from XML so that only WellUse is
        ''' serialized. Nothing or empty reads as False. Other text goes through VB
        ''' string-to-Boolean conversion, which accepts True or False in any case and numeric
        ''' strings, and throws InvalidCastException for anything else. Setting stores "True" or
        ''' "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> Public Property IsWellUse() As Boolean
            Get
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                End If
                Return CType(myWellUse, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myWellUse = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' Not serialized, so this flag resets to False whenever an entry is rebuilt from XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> Public Property IsWriteFailDuringJobExecution() As Boolean
            Get
                Return myIsWriteFailDuringJobExecution
            End Get
            Set(ByVal value As Boolean)
                myIsWriteFailDuringJobExecution = value
            End Set
        End Property

        ''' <summary>
        ''' True for Modified, Appended or Registered, meaning the entry currently holds data; every
        ''' other flag returns False.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Registered
                    Return True
            End Select
            Return False
        End Function
        '2013/05/14 スカサー対応
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, this includes Deleted and leaves out Registered: it is True only for
            ' pending changes, namely Modified, Appended or Deleted.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' True only for the two error flags, OnError and OnErrorDuplicate.
        ''' </summary>
        Public Function IsError() As Boolean

            '2013/05/14 スカサー対応
            '2011 CheckRegister内で使う。
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        '2013/06/24 スカサー対応
        Public Function IsExist() As Boolean
            ' An entry exists if it holds data or is in an error state. Or evaluates both helpers,
            ' which only read the edit flag.
            Return Me.IsEntry Or Me.IsError
        End Function


        ''' <summary>
        ''' SendModeのタイプがBox系であるか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendModeTypeBox() As Boolean
            ' Box, BoxBody and BoxFiery count as box modes; every other mode, including
            ' NotRegistered, returns False.
            Select Case Me.WhatIsMySendMode
                Case Common.CEnumDefine.SendModeType.Box,
                     Common.CEnumDefine.SendModeType.BoxBody,
                     Common.CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' SendModeを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As Common.CEnumDefine.SendModeType
            ' Left at the enum's default value; it is returned only when SendMode matches none of
            ' the cases below.
            Dim oResult As Common.CEnumDefine.SendModeType
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return Common.CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return Common.CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return Common.CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return Common.CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return Common.CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return Common.CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return Common.CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return Common.CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return Common.CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return Common.CEnumDefine.SendModeType.None
                ' A Nothing SendMode compares equal to "" under VB string comparison, so it also
                ' maps to NotRegistered.
                Case ""
                    Return Common.CEnumDefine.SendModeType.NotRegistered

                    '2013/04 Add Start 
                Case "BoxBody"
                    Return Common.CEnumDefine.SendModeType.BoxBody
                Case "BoxFiery"
                    Return Common.CEnumDefine.SendModeType.BoxFiery
                    '2013/04 Add End

                    '2019/07/10
                Case "SipFax"
                    Return Common.CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return Common.CEnumDefine.SendModeType.IPAddressFax
                    '2019/07/10
                Case "WebDav"
                    Return Common.CEnumDefine.SendModeType.WebDav
            End Select
            Return oResult
        End Function

        ''' <summary>
        ''' SendModeを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As Common.CEnumDefine.SendGroupType
            ' Only "Scan" and "Fax" are recognised; any other SendGroup text, including an empty
            ' one, yields DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return Common.CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return Common.CEnumDefine.SendGroupType.Fax
            End Select
            Return Common.CEnumDefine.SendGroupType.DoNotCare
        End Function

        Public Function IsSendGroupScan() As Boolean
            ' Both IsSendGroup helpers go through WhatIsMySendGroup, so a DoNotCare group answers
            ' False to each.
            If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = Common.CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function


        '2013/05/15 スカサー対応
        ''' <summary>
        ''' TargetModelを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As Common.CEnumDefine.TargetModelType
            Dim oResult As String = Me.myFaxConfiguration.NetworkFaxMode.Model

            ' "Monochrome" and "Color" map to their members. Any other model text falls out of the
            ' Select and returns the enum's default value.
            Select Case oResult
                Case "Monochrome"
                    Return Common.CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return Common.CEnumDefine.TargetModelType.Color
            End Select

        End Function

        '2013/04/03 SR対応　チャイナ
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' Runtime-only link flag: it is not serialized and stays False until set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IsLinkedToTsi As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property
        ''' <summary>
        ''' Runtime-only link flag, like IsLinkedToTsi: it is not serialized and stays False until
        ''' set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IsLinkedToForward As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property
        Private m_IsLinkedToTsi As Boolean
        Private m_IsLinkedToForward As Boolean
    End Class
End Namespace
