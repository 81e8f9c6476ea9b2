' Defines one address-book entry, serialized to XML as Abbr, that holds its send destination, fax
' settings and reference licence as nested objects. The constructor fills every field and creates
' the nested objects, SetDefault resets them in place, Copy clones them and Equals compares them.
' The edit flag alone drives the IsEntry, IsEdited, IsError and IsExist checks. For package
' export, the shared constructor fills an ordered list of column names that GetPackageHeader joins
' into a tab-separated header, and GetPackageDataRecord reads the matching values by property path
' in the same order. Separate SMIME and photo records carry the hex-held certificate and photo
' data, and several members are XmlIgnore, so they exist only in memory.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter

Namespace Address

    ''' <summary>
    ''' The XmlType attribute makes the serializer name this type Abbr; public read/write properties
    ''' without XmlIgnore, AddressKind included, are written as its elements.
    ''' </summary>
    <System.Xml.Serialization.XmlType("Abbr")> _
    Public Class CAbbr
        'Private Member
        Private myAbbrNo As String
        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' Held as text even though IsWellUse exposes it as a Boolean; assigning a Boolean, as the
        ''' constructor and SetDefault do, stores its string form such as "False".
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As CSendConfiguration
        Private myFaxConfiguration As CFaxConfiguration
        ''' <summary>
        ''' Edit state of the entry; IsEntry, IsEdited, IsError and IsExist take their answers from
        ''' this value alone.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        Private myReferLicence As CReferLicence
        ''' <summary>
        ''' Defaults to "Public" in the constructor and SetDefault, and GetPackageDataRecord sets it
        ''' to "Public" again before exporting.
        ''' </summary>
        Private myAddressKind As String
        ''' <summary>
        ''' Previous number of the entry, kept only in memory: the property is XmlIgnore, Copy does
        ''' not carry it and Equals does not compare it.
        ''' </summary>
        Private myOldAbbrNo As String

        'Public Member
        Public const LENGTH_NUMBER As Integer = 4
        ''' <summary>
        ''' Language values; the constructor and SetDefault both start an entry at Language_Other.
        ''' </summary>
        Public Const Language_Zh_Cn = "Zh_Cn"
        Public Const Language_Other = "Other"

        '相関連のためのフラグ
        Private m_IsLinkedToTsi As Boolean
        Private m_IsLinkedToForward As Boolean

        'プロパティ読み込み・設定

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

        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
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

        '確認用 Default
        Sub New()
            ' Every string starts at a fixed value and every nested object is created, so Copy,
            ' Equals, GetKeyString and the package methods can dereference them on a freshly built
            ' entry.
            Me.myAbbrNo = ""
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = ""
            ' The Boolean False is converted to the string "False" here, which IsWellUse later
            ' converts back.
            Me.myWellUse = False
            Me.myEnableCommunicationSetting = ""
            Me.mySendConfiguration = New CSendConfiguration
            Me.myFaxConfiguration = New CFaxConfiguration
            ' A new entry is not registered, so IsEntry, IsEdited, IsError and IsExist all return
            ' False until the flag changes.
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            Me.myReferLicence = New CReferLicence
            Me.myAddressKind = "Public"
            Me.myOldAbbrNo = ""
        End Sub

        'Public Member
        Public Function Copy() As CAbbr
            ' Builds a new CAbbr and assigns each serialized field. The three nested objects
            ' receive the results of their own Copy methods rather than shared references.
            ' OldAbbrNo and the two link flags are not assigned, so the clone keeps the
            ' constructor's empty number and False flags.
            Dim oCloneObj As CAbbr

            oCloneObj = New CAbbr

            With oCloneObj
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
                .AddressKind = Me.AddressKind
            End With

            Return oCloneObj
        End Function

        '等値判定用関数
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' Compares field by field and returns False at the first difference. EditFlag,
            ' OldAbbrNo and the link flags are not compared, so entries in different edit states
            ' can still be equal. Passing Nothing, or having Nothing in a string on this side,
            ' raises a NullReferenceException at the first member access.
            Dim oCompare As CAbbr
            oCompare = objInfo

            If Not Me.AbbrNo.Equals(oCompare.AbbrNo) Then
                Return False
            End If
            If Not Me.Name.Equals(oCompare.Name) Then
                Return False
            End If
            If Not Me.Furigana.Equals(oCompare.Furigana) Then
                Return False
            End If
            If Not Me.Language.Equals(oCompare.Language) Then
                Return False
            End If
            If Not Me.SearchKey.Equals(oCompare.SearchKey) Then
                Return False
            End If
            ' Both sides are upper-cased first, so "False" and "false" count as the same value.
            If Not Me.WellUse.ToUpper.Equals(oCompare.WellUse.ToUpper) Then
                Return False
            End If

            If Not Me.EnableCommunicationSetting.Equals(oCompare.EnableCommunicationSetting) Then
                Return False
            End If

            ' Nested objects are compared through their own Equals methods.
            If Not Me.SendConfiguration.Equals(oCompare.SendConfiguration) Then
                Return False
            End If
            If Not Me.FaxConfiguration.Equals(oCompare.FaxConfiguration) Then
                Return False
            End If

            If Not Me.ReferLicence.Equals(oCompare.ReferLicence) Then
                Return False
            End If

            If Not Me.AddressKind.Equals(oCompare.AddressKind) Then
                Return False
            End If

            oCompare = Nothing
            Return True
        End Function

        Public Function GetKeyString() As String

            ' Joins Name, SearchKey and WellUse with line breaks, then appends the send address's
            ' own key string. For example, Name "Sales", SearchKey "S" and WellUse "True" give
            ' "Sales", "S" and "True" on separate lines, followed by the address key. AbbrNo,
            ' Furigana, Language and EditFlag do not take part, so entries with different numbers
            ' can share a key.
            Dim oKeyString As New Text.StringBuilder
            oKeyString.Append(Me.Name)
            oKeyString.Append(ControlChars.NewLine)
            oKeyString.Append(Me.SearchKey)
            oKeyString.Append(ControlChars.NewLine)
            oKeyString.Append(Me.WellUse)
            oKeyString.Append(ControlChars.NewLine)
            oKeyString.Append(Me.SendConfiguration.AddressInfo.GetKeyString)
            Return oKeyString.ToString
        End Function

#Region "パッケージ関連"
        '(C)/(M)/(D)の順
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection

        ''' <summary>
        ''' Runs once, before the type is first used, and fills the export column names in their
        ''' output order. GetPackageDataRecord's path list holds the same 62 entries, and the i-th
        ''' path fills the i-th column. Any column added, removed or moved here must be changed
        ''' there in the same position. The names are written exactly as listed.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New System.Collections.Specialized.StringCollection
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

#Region "パッケージIO"
        'パッケージヘッダ
        Public Shared Function GetPackageHeader() As String
            ' Appends each name except the last with a trailing tab, then the last name alone, so
            ' the header has no trailing tab: 62 names give 61 tabs.
            Dim oResult As New Text.StringBuilder

            Dim i As Integer = 0
            For i = 0 To m_PackageDataName.Count - 2
                oResult.Append(m_PackageDataName(i) + ControlChars.Tab)
            Next
            oResult.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return oResult.ToString

        End Function

        'パッケージヘッダ(SMIME)
        Public Shared Function GetSmimePackageHeader() As String
            ' Four tab-separated columns, matching the four fields that GetSmimePackageDataRecord
            ' writes.
            Return "AddressType" + ControlChars.Tab + "AddressNo" + ControlChars.Tab + "CertSize" + ControlChars.Tab + "CertData"
        End Function

        'パッケージヘッダ(写真画像)
        Public Shared Function GetPhotoPackageHeader() As String
            ' Five tab-separated columns, matching the five fields that GetPhotoPackageDataRecord
            ' writes.
            Return "AddressType" + ControlChars.Tab + "AddressKind" + ControlChars.Tab + "AddressNo" + ControlChars.Tab + "PhotoSize" + ControlChars.Tab + "PhotoData"
        End Function

        'データレコード(SMIME)
        Public Function GetSmimePackageDataRecord() As String
            ' The certificate is held as hex text, two characters per byte, so its byte count is
            ' half its length: "0A1B2C" gives 3. Convert.ToInt32 rounds half to even, so an odd
            ' length of 5 gives 2.5 and then 2.
            Dim sCertData As String = Me.SendConfiguration.AddressInfo.CertificationData
            Dim iCertSize As Integer = 0

            ' With no certificate the size stays 0, and Nothing is still passed to the MIME
            ' conversion.
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                iCertSize = Convert.ToInt32(sCertData.Length / 2)
            End If

            ' The record opens with the fixed type Abbr, followed by the number, the byte count
            ' and the certificate re-encoded by CDataUtility.
            Return "Abbr" + ControlChars.Tab + Me.AbbrNo + ControlChars.Tab + CStr(iCertSize) + ControlChars.Tab + CDataUtility.ConvertHexDataToMimeData(sCertData)
        End Function

        'データレコード(写真画像)
        Public Function GetPhotoPackageDataRecord() As String
            ' Sized the same way as the SMIME record: the hex length is halved, and the size is 0
            ' when PhotoData is Nothing.
            Dim sPhotoData As String = Me.SendConfiguration.AddressInfo.PhotoData
            Dim iPhotoSize As Integer = 0

            If Me.SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                iPhotoSize = Convert.ToInt32(sPhotoData.Length / 2)
            End If

            ' The AddressKind column is the literal "Public", whatever myAddressKind holds.
            Return "Abbr" + ControlChars.Tab + "Public" + ControlChars.Tab + Me.AbbrNo + ControlChars.Tab + CStr(iPhotoSize) + ControlChars.Tab + CDataUtility.ConvertHexDataToMimeData(sPhotoData)
        End Function

        'データレコード
        Public Function GetPackageDataRecord() As String
            Dim sPath As String
            Dim sPathList() As String
            Dim oResult As New Text.StringBuilder
            Dim i As Integer

            ' Each path is a property chain starting at this object and is resolved by
            ' CDataUtility.GetValueByPath. Columns are matched to m_PackageDataName by position
            ' only, so both lists must keep the same order and count.
            sPathList = New String() { _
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

            ' Sets AddressKind on the entry itself, not only in the output, so calling this method
            ' changes the object and the AddressKind column reads "Public".
            Me.AddressKind = "Public"

            For i = 0 To sPathList.Length - 1
                sPath = sPathList(i)
                oResult.Append(CDataUtility.GetValueByPath(Me, sPath))
                ' A tab goes only between values, so 62 values give 61 tabs and line up with
                ' GetPackageHeader.
                If i <> sPathList.Length - 1 Then
                    oResult.Append(ControlChars.Tab)
                End If
            Next

            Return oResult.ToString
        End Function
#End Region


#End Region


        '---------------------------------------------------------
        ''' <summary>
        ''' 機能:XMLファイルから読み込む時の初期値処理
        ''' </summary>
        ''' <param name="_DoInit"></param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            'リセットすべきパラメータ
            If (_DoInit) Then
                ' With _DoInit True the number and edit flag are cleared as for a new entry. With
                ' False they are kept, so a loaded entry keeps its identity while the other fields
                ' are reset.
                Me.myAbbrNo = ""
                Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            ' The fields from here on are reset whatever _DoInit is.
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = Language_Other
            Me.myWellUse = False
            Me.myEnableCommunicationSetting = ""

            ' The nested objects are reset in place rather than replaced, so they must already
            ' exist, as the constructor ensures.
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myReferLicence.SetDefault()

            Me.myAddressKind = "Public"

            ' OldAbbrNo is cleared, but the link flags are left as they are.
            Me.OldAbbrNo = ""
        End Sub


        'カスタムプロパティ

        <Xml.Serialization.XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return Me.myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myOldAbbrNo = Value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Empty or non-numeric numbers display as an empty string. Numeric ones are
                ' left-padded with zeros to LENGTH_NUMBER, and longer ones pass through unchanged,
                ' so "12345" stays "12345".
                If (IsNumeric(Me.myAbbrNo)) Then
                    Return Me.myAbbrNo.PadLeft(CAbbr.LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property


        <Xml.Serialization.XmlIgnore()> _
         Public Property IsWellUse() As Boolean
            Get
                ' Nothing and empty text both read as False. Other text goes through VB's implicit
                ' String-to-Boolean conversion: "True" and "False" map directly, and text that
                ' cannot convert raises an InvalidCastException.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    Return myWellUse
                End If
            End Get
            Set(ByVal value As Boolean)

                ' Stores the Boolean's string form, "True" or "False", in WellUse.
                Me.myWellUse = value
            End Set
        End Property


        Public Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as entered. Deleted, NotRegistered, the
            ' error flags and any other value return False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            ' True for Modified, Appended and Deleted. Registered, NotRegistered and the error
            ' flags return False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' IsError 処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        Public Function IsExist() As Boolean
            ' Or evaluates both checks. An entered entry or one in either error state counts as
            ' existing, while Deleted and NotRegistered do not.
            Return Me.IsEntry Or Me.IsError
        End Function

        Public Function IsSendModeTypeBox() As Boolean
            ' The plain, body and Fiery box modes all count as box destinations.
            Select Case Me.WhatIsMySendMode
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.BoxBody, CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            Dim oSendMode As CEnumDefine.SendModeType
            ' Maps the stored send mode text to the enum. The empty string gives NotRegistered,
            ' and so does Nothing, since VB's string comparison treats Nothing as empty.
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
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
                    ' Unrecognised text returns this never-assigned local, which holds the enum's
                    ' zero value.
                    Return oSendMode
            End Select
        End Function

        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Only "Scan" and "Fax" are recognised; any other text, Nothing included, gives
            ' DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        Public Function IsSendGroupScan() As Boolean
            ' IsSendGroupScan and IsSendGroupFax are thin wrappers over WhatIsMySendGroup.
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            End If
            Return False
        End Function

        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            End If
            Return False
        End Function

        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            Dim oTargetModelType As CEnumDefine.TargetModelType
            ' "Monochrome" and "Color" map directly. Any other model text returns the
            ' never-assigned local, which holds the zero value of TargetModelType.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
                Case Else
                    Return oTargetModelType
            End Select
        End Function

        ''' <summary>
        ''' Unlike the link flags below, this is serialized, copied by Copy and compared by Equals.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return Me.myAddressKind
            End Get
            Set(ByVal value As String)
                Me.myAddressKind = value
            End Set
        End Property

#Region "Tsiとの相関プロパティ"

        ''' <summary>
        ''' XmlIgnore keeps this flag out of XML. No code in this class reads it, so its value
        ''' matters only to callers.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>
        ''' Like IsLinkedToTsi, this flag is kept only in memory and is read by no code in this
        ''' class.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

#End Region

    End Class

End Namespace
