' Holds one address entry: its number, display name, reading, language, search key, frequent-use
' flag, send and fax configuration, reference licence and an edit flag. Copy, Equals and
' GetKeyString clone, compare and key the entry. The shared header methods and the matching
' instance record methods turn it into tab-separated package rows: a main row, an S/MIME
' certificate row and a photo row. The remaining members read the edit flag, the send mode and
' group strings, and the fax model string, and map them to enum values.
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address
    ''' <summary>
    ''' XmlSerializer writes this class under the type name Abbr. Members marked XmlIgnore below are
    ''' left out of that XML, so the string WellUse, not IsWellUse, is what persists.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Abbr")> _
    Public Class CAbbr

#Region " 定数定義 "
        ''' <summary>
        ''' DispAbbrNo pads numeric entry numbers to this width with leading zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
#End Region

#Region " 定数定義(Language) "
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' The constructor and SetDefault both start Language at this value.
        ''' </summary>
        Public Const Language_Other As String = "Other"
#End Region

#Region " 変数定義 "
        ''' <summary>
        ''' Kept as a string so it can hold any text. DispAbbrNo only pads it when IsNumeric accepts
        ''' it.
        ''' </summary>
        Private myAbbrNo As String
        Private myName As String
        Private myFurigana As String
        Private myLanguage As String
        Private mySearchKey As String
        ''' <summary>
        ''' Holds the text "True" or "False" once a Boolean is stored through IsWellUse or the
        ''' constructor, because VB converts the Boolean to a string on assignment.
        ''' </summary>
        Private myWellUse As String
        Private myEnableCommunicationSetting As String
        Private mySendConfiguration As Parameter.CSendConfiguration
        Private myFaxConfiguration As Parameter.CFaxConfiguration
        ''' <summary>
        ''' Drives IsEntry, IsEdited, IsError and IsExist. A new or fully reset entry starts at
        ''' NotRegistered.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        Private myReferLicence As Parameter.CReferLicence
        Private myAddressKind As String  '### 2015/01/07 ADD For Japanese Local Patch
        ''' <summary>
        ''' Has no public mapping apart from the XmlIgnore OldAbbrNo property, so XML serialization
        ''' does not carry it.
        ''' </summary>
        Private myOldAbbrNo As String '### 2015/01/20 ADD For Japanese Local Patch

        'Boolean型は、Initialize時に未設定になるのでString型に変更する

#End Region

#Region " プロパティ定義 "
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
            Set(ByVal value As String)
                myWellUse = value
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
        ''' Copy carries this flag, but Equals does not compare it, so two entries that differ only
        ''' in edit state are equal.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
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
#End Region

#Region " コンストラクタ "
        ''' <summary>
        ''' Every string field starts non-Nothing and every child object is created here. Equals
        ''' relies on that, because it calls methods on these values.
        ''' </summary>
        Public Sub New()
            Me.myAbbrNo = ""
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = ""
            ' Assigning False to a String stores "False", so IsWellUse reads back False.
            Me.myWellUse = False
            Me.myEnableCommunicationSetting = ""
            ' Each child configuration is its own instance. Copy and SetDefault work on these
            ' through the children's own Copy and SetDefault methods.
            Me.mySendConfiguration = New Parameter.CSendConfiguration()
            Me.myFaxConfiguration = New Parameter.CFaxConfiguration()
            Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            Me.myReferLicence = New Parameter.CReferLicence()
            Me.myAddressKind = "Public" '### 2015/01/07 ADD For Japanese Local Patch
            Me.myOldAbbrNo = "" '### 2015/01/20 ADD For Japanese Local Patch
        End Sub
#End Region

#Region " 公開メソッド "

#Region " Copy () "
        ''' <summary>
        ''' コピーする
        ''' </summary>
        ''' <returns>複製した情報のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbr
            ' The new instance starts from constructor defaults. OldAbbrNo and the two link flags
            ' are not assigned below, so the copy holds an empty OldAbbrNo and False flags
            ' whatever this entry holds.
            Dim ret As New CAbbr()

            With ret
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' The child objects go through their own Copy methods instead of assigning this
                ' entry's references to the clone.
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy() '処理対象外
                .AddressKind = Me.AddressKind '### 2015/01/07 ADD For Japanese Local Patch
            End With
            Return ret
        End Function
#End Region

#Region " Equals - 同値であることを確認する "
        ''' <summary>
        ''' 同値であることを確認する
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>同値であればtrue、異なればfalse</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' objInfo must not be Nothing, and none of the compared string or object members on
            ' either side may be Nothing, or a NullReferenceException is raised. The checks stop
            ' at the first differing member.
            With objInfo
                If Me.AbbrNo.Equals(.AbbrNo) = False Then Return False
                If Me.Name.Equals(.Name) = False Then Return False
                If Me.Furigana.Equals(.Furigana) = False Then Return False
                If Me.Language.Equals(.Language) = False Then Return False
                If Me.SearchKey.Equals(.SearchKey) = False Then Return False
                ' WellUse is compared case-insensitively, so "true" and "True" match. Every other
                ' string here is compared exactly.
                If Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) = False Then Return False
                If Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) = False Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) = False Then Return False
                If Me.ReferLicence.Equals(.ReferLicence) = False Then Return False
                If Me.AddressKind.Equals(.AddressKind) = False Then Return False '### 2015/01/07 ADD For Japanese Local Patch
            End With
            Return True
        End Function
#End Region

#Region " GetKeyString - 識別子を取得する "
        ''' <summary>
        ''' 識別子を取得する
        ''' </summary>
        ''' <returns>識別子文字列(改行区切り)</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Builds Name, SearchKey and WellUse, then the send address info's own key, separated
            ' by newlines. AbbrNo is not included, so two entries that differ only in number give
            ' the same key.
            Dim Key As New StringBuilder
            Key.Append(Me.Name)
            Key.Append(ControlChars.NewLine)
            Key.Append(Me.SearchKey)
            Key.Append(ControlChars.NewLine)
            Key.Append(WellUse)
            Key.Append(ControlChars.NewLine)
            Key.Append(Me.SendConfiguration.AddressInfo.GetKeyString())
            Return Key.ToString()
        End Function
#End Region

#Region "GetPackageHeader- パッケージヘッダーレコード取得"
        ''' <summary>
        ''' Column names for the main package header, filled once by the shared constructor before
        ''' the class is first used. Entry n here labels the value from entry n of ItemPath in
        ''' GetPackageDataRecord; both lists hold 62 entries in the same order, so a new field must
        ''' go in at the same position in both.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection
        ''' <summary>
        ''' Runs once per application domain, so the collection is not refilled by each instance.
        ''' </summary>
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

            m_PackageDataName.Add("WebDavUser")            '###2015/03/05 Add For Japanese local Patch [WebDav]
            m_PackageDataName.Add("WebDavPassword")        '###2015/03/05 Add For Japanese local Patch [WebDav]
            m_PackageDataName.Add("WebDavFolder")          '###2015/03/05 Add For Japanese local Patch [WebDav]
            m_PackageDataName.Add("WebDavAddress")         '###2015/03/05 Add For Japanese local Patch [WebDav]
            m_PackageDataName.Add("WebDavPortNo")          '###2015/03/05 Add For Japanese local Patch [WebDav]
            m_PackageDataName.Add("WebDavProxy")           '###2015/03/05 Add For Japanese local Patch [WebDav]
            m_PackageDataName.Add("WebDavSsl")             '###2015/03/05 Add For Japanese local Patch [WebDav]
            m_PackageDataName.Add("AddressKind")           '###UCN8-034 韓国対応

            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        ''' <summary>
        ''' パッケージヘッダレコードを取得する。
        ''' </summary>
        ''' <returns>ヘッダレコード文字列</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs and leaves no trailing tab. For names A, B and C, the loop
            ' appends "A\t" and "B\t", then the last line adds "C".
            Dim ret As New StringBuilder()

            Dim i As Integer
            ' The loop stops one short of the end so that the last name can be added without a
            ' delimiter.
            For i = 0 To m_PackageDataName.Count - 2
                ret.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            ' The collection is never empty after the shared constructor, so Count - 1 is a valid
            ' index here.
            ret.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return ret.ToString()
        End Function
#End Region

#Region "GetSmimePackageHeader- SMIMEデータのヘッダーレコード取得"
        ''' <summary>
        ''' Smimeデータのヘッダレコードを取得する。
        ''' </summary>
        ''' <returns>ヘッダレコード文字列</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' Column order matches the four values GetSmimePackageDataRecord returns.
            Return "AddressType" & vbTab & _
                   "AddressNo" & vbTab & _
                   "CertSize" & vbTab & _
                   "CertData"
        End Function
#End Region
#Region "GetPhotoPackageHeader- Photoデータのヘッダーレコード取得"
        ''' <summary>
        ''' Photoデータのヘッダレコードを取得する。
        ''' </summary>
        ''' <returns>ヘッダレコード文字列</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetPhotoPackageHeader() As String
            ' Column order matches the five values GetPhotoPackageDataRecord returns.
            Return "AddressType" & vbTab & _
                   "AddressKind" & vbTab & _
                   "AddressNo" & vbTab & _
                   "PhotoSize" & vbTab & _
                   "PhotoData"
        End Function
#End Region

#Region "GetSmimePackageDataRecord- SMIMEデータデータをレコード取得"
        ''' <summary>
        ''' SMIMEデータデータをレコード取得する。
        ''' </summary>
        ''' <returns>データレコード文字列</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetSmimePackageDataRecord() As String
            ' The size stays 0 when there is no certificate data.
            Dim CertificationSize As Integer = 0
            Dim Certificationdata As String = SendConfiguration.AddressInfo.CertificationData
            'ⅠⅡ.証明書が存在する場合
            If Not SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' Counts two characters per byte. "0A1B2C" gives 6 / 2 = 3. For odd lengths,
                ' Convert.ToInt32 rounds the half to the nearest even number, so 7 characters give
                ' 4 and 5 characters give 2.
                CertificationSize = Convert.ToInt32(Certificationdata.Length / 2)
            End If
            ' The address type column is always the literal "Abbr". The data column is whatever
            ' CDataUtility.ConvertHexDataToMimeData returns for the raw string, including when
            ' that string is Nothing.
            Return "Abbr" & vbTab & _
                       AbbrNo & vbTab & _
                       CertificationSize & vbTab & _
                       CDataUtility.ConvertHexDataToMimeData(Certificationdata)

        End Function
#End Region
#Region "GetPhotoPackageDataRecord- Photoデータデータをレコード取得"
        ''' <summary>
        ''' Photoデータデータをレコード取得する。
        ''' </summary>
        ''' <returns>データレコード文字列</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetPhotoPackageDataRecord() As String
            Dim PhotoSize As Integer = 0
            ' Follows the same size rule as the S/MIME record: two characters per byte, and 0 when
            ' the photo data is Nothing.
            Dim Photodata As String = SendConfiguration.AddressInfo.PhotoData
            'ⅠⅡ.Photoデータが存在する場合
            If Not SendConfiguration.AddressInfo.PhotoData Is Nothing Then
                PhotoSize = Convert.ToInt32(Photodata.Length / 2)
            End If
            ' The AddressKind column is the literal "Public", not this entry's AddressKind value.
            Return "Abbr" & vbTab & _
                       "Public" & vbTab & _
                       AbbrNo & vbTab & _
                       PhotoSize & vbTab & _
                       CDataUtility.ConvertHexDataToMimeData(Photodata)

        End Function
#End Region
#Region "GetPackageDataRecord- パッケージデータレコード取得"
        ''' <summary>
        ''' パッケージデータレコードを取得する。
        ''' </summary>
        ''' <returns>データレコード文字列</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetPackageDataRecord() As String
            Dim Record As New StringBuilder()
            Const DEFINE_DELIMITER As String = vbTab

            ' Dotted paths resolved against this object by CDataUtility.GetValueByPath. Their
            ' order must stay in step with the names in m_PackageDataName so each value lands
            ' under its header column.
            Dim ItemPath() As String = _
                {"AbbrNo" _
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
                , "Language" _
                }
            ' Overwrites this entry's own AddressKind before export. Every data record therefore
            ' reports "Public", and the object keeps that value after the call.
            Me.AddressKind = "Public"
            For index As Integer = 0 To ItemPath.Length - 1
                Dim Path As String = ItemPath(index)

                ' Each value is appended as returned, with no quoting or escaping, so a tab inside
                ' a value would shift the columns after it.
                Record.Append(CDataUtility.GetValueByPath(Me, Path))

                ' Adds a tab between values but none after the last, matching the header layout.
                If index <> ItemPath.Length - 1 Then
                    Record.Append(DEFINE_DELIMITER)
                End If
            Next

            Return Record.ToString()
        End Function
#End Region

#Region "SetDefault - デフォルト値を設定する"
        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <param name="_DoInit">初期化フラグ true:初期化する false:初期化しない</param>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the entry keeps its number and edit state while all its content
            ' returns to defaults. With True, it also becomes an unregistered, unnumbered entry.
            If (_DoInit) Then
                Me.myAbbrNo = ""
                Me.myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = Language_Other
            Me.myWellUse = False
            Me.myEnableCommunicationSetting = ""
            ' The child objects are reset in place instead of being replaced, so any references to
            ' them held elsewhere see the reset values.
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myReferLicence.SetDefault()
            Me.myAddressKind = "Public" '### 2015/01/07 ADD For Japanese Local Patch
            Me.OldAbbrNo = "" '### 2015/01/20 ADD For Japanese Local Patch
        End Sub
#End Region

#Region " OldAbbrNo - 管理番号"
        ''' <summary>管理番号</summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return Me.myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myOldAbbrNo = Value
            End Set
        End Property
#End Region

#Region " DispAbbrNo - 管理番号"
        ''' <summary>管理番号</summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' "12" becomes "0012". "12345" is returned unchanged, since PadLeft never
                ' truncates. An empty or non-numeric number such as "A1" gives "".
                If (IsNumeric(Me.myAbbrNo)) Then
                    Return Me.myAbbrNo.PadLeft(CAbbr.LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
#End Region

#Region " IsWellUse - 使用頻度をBooleanで取得"
        ''' <summary>使用頻度をBooleanで取得</summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing and "" both read as False, which keeps the property usable before
                ' WellUse is set.
                If (Me.myWellUse Is Nothing OrElse "".Equals(Me.myWellUse)) Then
                    Return False
                Else
                    ' Uses the VB string-to-Boolean conversion. "True" and "False" in any case
                    ' convert, numeric text converts as zero or non-zero, and any other text
                    ' raises InvalidCastException.
                    Return CType(Me.myWellUse, Boolean)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores the Boolean as the text "True" or "False" in the string field.
                Me.myWellUse = value
            End Set
        End Property
#End Region

#Region " IsEntry - 入力中であることを返す "
        ''' <summary>入力中であることを返す</summary>
        ''' <returns>true：状態が入力中　false：その他の状態</returns>
        ''' <remarks>編集フラグを確認して状態を判断する</remarks>
        Public Function IsEntry() As Boolean
            ' Counts an entry as in use when it is registered, modified or newly appended.
            ' NotRegistered, Deleted and the error flags give False.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Registered, _
                     CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended
                    Return True

                Case Else
                    Return False

            End Select
        End Function
#End Region

#Region " IsEdited - 編集中であることを返す "
        ''' <summary>編集中であることを返す</summary>
        ''' <returns>true：状態が編集中　false：その他の状態</returns>
        ''' <remarks>編集フラグを確認して状態を判断する</remarks>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, this includes Deleted and leaves out Registered. It reports entries
            ' with pending changes rather than entries present in the list.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function
#End Region


#Region " IsError - エラーの状態であることを返す "
        ''' <summary>エラーの状態であることを返す</summary>
        ''' <returns>True：編集フラグが以下の状態の時
        ''' ・EditFlag.OnError
        ''' ・EditFlag.OnErrorDuplicate
        ''' </returns>
        ''' <remarks>編集フラグを確認して状態を判断する</remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags qualify. All other edit states give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region " IsExist - 存在する状態であることを返す "
        ''' <summary>存在する状態であることを返す</summary>
        ''' <returns>true：状態が入力中もしくはエラーの時　false：その他の状態</returns>
        ''' <remarks>編集フラグを確認して状態を判断する</remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which only read the edit flag. Deleted and NotRegistered
            ' entries are the ones that come out False.
            Return IsEntry() Or IsError()
        End Function
#End Region

#Region " IsSendModeTypeBox - 送信モードがBox関連であることを取得"
        ''' <summary>送信モードがBox関連であることを取得</summary>
        ''' <returns>
        ''' true:送信モードがBox関連
        ''' false:送信モードがBox関連でない
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsSendModeTypeBox() As Boolean
            ' Relies on WhatIsMySendMode for the string-to-enum mapping, so any mode string it
            ' does not list is not a box mode.
            Dim sendMode As CEnumDefine.SendModeType = Me.WhatIsMySendMode
            Select Case sendMode
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.BoxBody, CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region " WhatIsMySendMode - 自分の送信モードを取得する"
        ''' <summary>
        ''' 自分の送信モードを取得する
        ''' </summary>
        ''' <returns>送信モードタイプ</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' The match is case-sensitive. "email" does not match "Email", and a string that is
            ' not listed reaches the end of the function, which returns the enum's zero value.
            Dim Mode As String = Me.mySendConfiguration.AddressInfo.SendMode
            Select Case Mode
                Case "Email"         : Return CEnumDefine.SendModeType.Email
                Case "Ftp"           : Return CEnumDefine.SendModeType.Ftp
                Case "Smb"           : Return CEnumDefine.SendModeType.Smb
                Case "Fax"           : Return CEnumDefine.SendModeType.Fax
                Case "Box"           : Return CEnumDefine.SendModeType.Box
                Case "Ifax"          : Return CEnumDefine.SendModeType.Ifax
                Case "Abbr"          : Return CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"     : Return CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend" : Return CEnumDefine.SendModeType.UniversalSend
                Case "None"          : Return CEnumDefine.SendModeType.None
                ' VB string comparison treats Nothing as equal to "", so a Nothing send mode also
                ' maps to NotRegistered.
                Case ""              : Return CEnumDefine.SendModeType.NotRegistered
                Case "BoxBody"       : Return CEnumDefine.SendModeType.BoxBody
                Case "BoxFiery"      : Return CEnumDefine.SendModeType.BoxFiery
                Case "SipFax"        : Return CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"  : Return CEnumDefine.SendModeType.IPAddressFax
                Case "WebDav"        : Return CEnumDefine.SendModeType.WebDav


            End Select
        End Function
#End Region

#Region " WhatIsMySendGroup - 自分の送信グループを取得する"
        ''' <summary>
        ''' 自分の送信グループを取得する
        ''' </summary>
        ''' <returns>送信グループ種別</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Any group other than exactly "Scan" or "Fax", including "" or Nothing, maps to
            ' DoNotCare, so both IsSendGroup checks return False for it.
            Dim group As String = Me.mySendConfiguration.SendGroup
            Select Case group
                Case "Scan"     : Return CEnumDefine.SendGroupType.Scan
                Case "Fax"     : Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare  '###2011/11/12 追加
            End Select
        End Function
#End Region

#Region " IsSendGroupScan - 自分の送信グループはScan関連であるか"
        ''' <summary>自分の送信グループがScan関連であることを取得</summary>
        ''' <returns>
        ''' true:送信グループがScan関連
        ''' false:送信グループがScan関連でない
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ' A direct comparison with one enum value. DoNotCare and Fax both give False here.
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region " IsSendGroupFax - 自分の送信グループはFax関連であるか"
        ''' <summary>自分の送信グループがFax関連であることを取得</summary>
        ''' <returns>
        ''' true:送信グループがFax関連
        ''' false:送信グループがFax関連でない
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region " WhatIsMyTargetModel - 自分のターゲットモデルを取得する"
        ''' <summary>
        ''' 自分のターゲットモデルを取得する
        ''' </summary>
        ''' <returns>ターゲットモデルタイプ</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Only "Monochrome" and "Color" are mapped. Any other model string, including "",
            ' reaches the end of the function and returns the enum's zero value.
            Dim Mode As String = Me.myFaxConfiguration.NetworkFaxMode.Model
            Select Case Mode
                Case "Monochrome" : Return CEnumDefine.TargetModelType.Monochrome
                Case "Color" : Return CEnumDefine.TargetModelType.Color
            End Select
        End Function
#End Region

#Region " AddressKind - アドレス種別 "
        ''' <summary>アドレス種別</summary>
        ''' <remarks></remarks>
        Public Property AddressKind() As String
            Get
                ' Starts as "Public" and is reset to "Public" by SetDefault and by
                ' GetPackageDataRecord. Equals compares it, and Copy carries it.
                Return Me.myAddressKind
            End Get
            Set(ByVal Value As String)
                Me.myAddressKind = Value
            End Set
        End Property
#End Region

#Region " IsLinkedToTsi - Tsi連携かのフラグ "
        ''' <summary>
        ''' Runtime-only flag that is XmlIgnore and not set by Copy or SetDefault, so it keeps its
        ''' value across a reset and is False on a copy.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property
#End Region

#Region " IsLinkedtoForward - フォワード登録時にABBRリンクかのフラグ "
        ''' <summary>
        ''' Like IsLinkedToTsi, this is excluded from XML, Copy, Equals and SetDefault, and starts
        ''' False on each new instance.
        ''' </summary>
        Private m_IsLinkedToForward As Boolean
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

#End Region

#End Region

    End Class
End Namespace
