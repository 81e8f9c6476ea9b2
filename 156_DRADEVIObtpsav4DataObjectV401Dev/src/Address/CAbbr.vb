' Holds one Abbr address entry as an XML-serializable record, with nested send, fax and licence
' settings that it copies, compares and resets through their own Copy, Equals and SetDefault
' methods. The EditFlag value drives the IsEntry, IsEdited, IsError and IsExist queries. Text
' fields such as SendConfiguration.AddressInfo.SendMode, SendConfiguration.SendGroup and
' FaxConfiguration.NetworkFaxMode.Model are mapped onto CEnumDefine values. For export, the shared
' constructor builds a list of column names once, which gives a tab-separated header.
' GetPackageDataRecord emits the matching row by resolving dotted property paths against the
' instance, and a second header and row pair carries the S/MIME certificate data.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility

Namespace Address

    ''' <summary>
    ''' XmlType names the serialized type Abbr. The public read-write properties are written by
    ''' XmlSerializer unless marked XmlIgnore, so OldAbbrNo, DispAbbrNo, IsWellUse and the two link
    ''' flags never reach the XML.
    ''' </summary>
    <XmlType("Abbr")> _
    Public Class CAbbr

#Region "public property"
        ''' <summary>
        ''' Stored as text rather than a number. DispAbbrNo pads it to LENGTH_NUMBER digits only
        ''' when it parses as numeric.
        ''' </summary>
        Private myAbbrNo As String = ""
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property


        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property


        ''' <summary>
        ''' Starts empty here, but SetDefault sets it to "Other", so a new instance and a reset
        ''' instance differ in this field.
        ''' </summary>
        Private mySearchKey As String = ""
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>
        ''' Holds a Boolean as text, initially CStr(False), which is "False". IsWellUse converts it
        ''' in both directions, and Equals compares it ignoring letter case.
        ''' </summary>
        Private myWellUse As String = CStr(False)
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        ''' <summary>
        ''' Copied by Copy and compared by Equals, but not written by either export record or by
        ''' GetKeyString.
        ''' </summary>
        Private myEnableCommunicationSetting As String = ""
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' A fresh instance already holds an object here. Copy, Equals, SetDefault and the export
        ''' methods dereference it without a Nothing check.
        ''' </summary>
        Private mySendConfiguration As New CSendConfiguration()
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property


        Private myFaxConfiguration As New CFaxConfiguration()
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' New entries start as NotRegistered, which IsEntry, IsEdited and IsError all report as
        ''' False.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Exported through the paths ReferLicence.UseReferLicence, ReferPossibleLevel and
        ''' ReferGroupNo, which fill three adjacent columns after SendMode.
        ''' </summary>
        Private myReferLicence As New CReferLicence
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region

#Region "public method"

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Width used by DispAbbrNo when it left-pads a numeric number with zeros.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Builds a new instance field by field. The three nested settings objects are duplicated
        ''' through their own Copy, so changing the copy's settings does not touch this entry, while
        ''' strings and the enum are assigned directly. OldAbbrNo, IsLinkedToTsi and
        ''' IsLinkedToForward are not assigned, so the copy keeps their defaults ("" and False).
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim retObj As New CAbbr
            With retObj
                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                .SendConfiguration = SendConfiguration.Copy
                .FaxConfiguration = FaxConfiguration.Copy
                .ReferLicence = ReferLicence.Copy
                .AddressKind = AddressKind
            End With

            Return retObj

        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it is chosen only when the argument is
        ''' typed as CAbbr; a call through an Object reference uses the base equality. Checks run in
        ''' order and return False at the first difference. EditFlag, OldAbbrNo and the link flags
        ''' are not compared, so entries that differ only in edit state count as equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            Dim with_1 As CAbbr = objInfo

            If Not AbbrNo.Equals(with_1.AbbrNo) Then
                Return False
            End If

            If Not Name.Equals(with_1.Name) Then
                Return False
            End If
            If Not SearchKey.Equals(with_1.SearchKey) Then
                Return False
            End If
            ' Upper-casing both sides makes "True" and "TRUE" compare equal.
            If Not WellUse.ToUpper.Equals(with_1.WellUse.ToUpper) Then
                Return False
            End If
            If Not EnableCommunicationSetting.Equals(with_1.EnableCommunicationSetting) Then
                Return False
            End If
            ' The nested comparisons delegate to each settings class's own Equals.
            If Not SendConfiguration.Equals(with_1.SendConfiguration) Then
                Return False
            End If
            If Not FaxConfiguration.Equals(with_1.FaxConfiguration) Then
                Return False
            End If
            If Not ReferLicence.Equals(with_1.ReferLicence) Then
                Return False
            End If
            If Not AddressKind.Equals(with_1.AddressKind) Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Joins Name, SearchKey, WellUse and the address info's own key string with vbNewLine
        ''' between them. AbbrNo, AddressKind and the fax and licence settings take no part, so two
        ''' entries at different numbers with the same content produce the same key. Example: Name
        ''' "A", SearchKey "Other" and WellUse "False" give "A", CR LF, "Other", CR LF, "False", CR
        ''' LF, followed by the address key.
        ''' </summary>
        Public Function GetKeyString() As String
            Dim strBuilder As New StringBuilder
            strBuilder.Append(Name)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(SearchKey)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(WellUse)
            strBuilder.Append(vbNewLine)
            strBuilder.Append(SendConfiguration.AddressInfo.GetKeyString)
            Return strBuilder.ToString
        End Function

#Region " CSV Export from Client "

        ''' <summary>
        ''' Column names for the tab-separated package export. The order must match the names array
        ''' in GetPackageDataRecord position for position, because header and row are both joined by
        ''' index with tabs.
        ''' </summary>
        Private Shared m_PackageDataName As New StringCollection
        ''' <summary>
        ''' Runs once, before the first use of any shared member of CAbbr, so the column list is
        ''' filled before GetPackageHeader reads it.
        ''' </summary>
        Shared Sub New()

            m_PackageDataName.Add("AbbrNo")                 '番号
            m_PackageDataName.Add("Name")                   '名前
            m_PackageDataName.Add("SearchKey")              '検索キー
            m_PackageDataName.Add("WellUse")                'よく使う
            m_PackageDataName.Add("SendMode")               '送信方式
            m_PackageDataName.Add("UseReferLicence")        '活用ライセンス
            m_PackageDataName.Add("ReferPossibleLevel")     '活用可能レベル
            m_PackageDataName.Add("ReferGroupNo")           '活用グループNo.
            ' The trailing comments from here on give the property path that GetPackageDataRecord
            ' reads for each column.
            m_PackageDataName.Add("EMailTo")                 'SendConfiguration.AddressInfo.EmailMode.ToInfo 'メール送信先
            m_PackageDataName.Add("FTPUser")                 'SendConfiguration.AddressInfo.FtpServerMode.User ' FTPユーザー
            m_PackageDataName.Add("FTPPassword")             	'SendConfiguration.AddressInfo.FtpServerMode.Password ' FTPパスワード
            m_PackageDataName.Add("FTPFolder")               	'SendConfiguration.AddressInfo.FtpServerMode.Folder 'フォルダ
            m_PackageDataName.Add("FTPAddress")              	'SendConfiguration.AddressInfo.FtpServerMode.Address ' フォルダ名
            m_PackageDataName.Add("FTPPortNo")               	'SendConfiguration.AddressInfo.FtpServerMode.PortNo ' ポート番号
            m_PackageDataName.Add("FTPProxy")                	'SendConfiguration.AddressInfo.FtpServerMode.Proxy ' プロキシサーバ経由
            m_PackageDataName.Add("FTPAnonymous")            	'SendConfiguration.AddressInfo.FtpServerMode.Anonymous ' 匿名
            m_PackageDataName.Add("FTPPassive")              	'SendConfiguration.AddressInfo.FtpServerMode.Passive ' パッシブ
            m_PackageDataName.Add("SMBHost")                	'SendConfiguration.AddressInfo.SmbMode.Host ' ホスト名
            m_PackageDataName.Add("SMBUser")                	'SendConfiguration.AddressInfo.SmbMode.User ' ユーザ名
            m_PackageDataName.Add("SMBPassword")            	'SendConfiguration.AddressInfo.SmbMode.Password ' パスワード
            m_PackageDataName.Add("SMBFolder")              	'SendConfiguration.AddressInfo.SmbMode.Folder ' フォルダ
            m_PackageDataName.Add("BoxName")                	'SendConfiguration.AddressInfo.BoxMode.Name ' BOX名(BOX登録名)
            m_PackageDataName.Add("BoxID")                  	'SendConfiguration.AddressInfo.BoxMode.BoxID 'BoxID
            m_PackageDataName.Add("FaxPhoneNumber")          	'SendConfiguration.AddressInfo.FaxMode.PhoneNumber 'ファックス番号
            m_PackageDataName.Add("IfaxTo")                 	'SendConfiguration.AddressInfo.IfaxMode.ToInfo ' インターネットファックス
            m_PackageDataName.Add("SipFaxPhoneNumber")       	'SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber 'ファックス番号
            m_PackageDataName.Add("IPAddressFaxHost")       	'SendConfiguration.AddressInfo.IPAddressFaxMode.Host
            m_PackageDataName.Add("IPAddressFax PortNo")    	'SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            m_PackageDataName.Add("SmimeData")             	'SendConfiguration.AddressInfo.SmimeData ' 公開鍵証明書
            m_PackageDataName.Add("FaxCapability")         	'FaxConfiguration.FaxCommonMode.FaxCapability ' ファクス機能
            m_PackageDataName.Add("FaxCommLineAuto")        	'FaxConfiguration.FaxCommonMode.CommLine.AutoInfo ' 通信回線選択：自動
            m_PackageDataName.Add("FaxCommLineLine")        	'FaxConfiguration.FaxCommonMode.CommLine.CommLine ' 通信回線選択：回線１，回線２，回線３
            m_PackageDataName.Add("FaxOverseas")           	'FaxConfiguration.FaxCommonMode.Overseas ' 海外送信
            m_PackageDataName.Add("FaxECM")                	'FaxConfiguration.FaxCommonMode.Ecm ' ＥＣＭ通信
            m_PackageDataName.Add("FaxV34Modem")            	'FaxConfiguration.FaxCommonMode.V34Modem ' Ｖ．３４モデム使用
            m_PackageDataName.Add("FaxCheck")              	'FaxConfiguration.FaxCommonMode.Check ' オーバーフロー受信
            m_PackageDataName.Add("NetworkFaxModel")       	'FaxConfiguration.NetworkFaxMode.Model ' ネットワークファックスモデル
            m_PackageDataName.Add("IfaxCapability")        	'FaxConfiguration.IfaxMode.Capability.IfaxCapability ' インターネットファックス機能
            m_PackageDataName.Add("Resol200_100")           	'FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100 ' 解像度:200*200(100*100)dpi
            m_PackageDataName.Add("Resol200_200")           	'FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200 ' 解像度:200*200dpi,300*300dpi
            m_PackageDataName.Add("Resol400_400")           	'FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400 ' 解像度:400*400dpi,600*600dpi
            m_PackageDataName.Add("Resol600_600")           	'FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 ' 解像度:600*600dpi
            m_PackageDataName.Add("FaxOriginalWidth1")     	'FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1 ' スキャン可能原稿用紙サイズ:A3横
            m_PackageDataName.Add("FaxOriginalWidth2")     	'FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2 ' スキャン可能原稿用紙サイズ:Ledger/11"x17"(297mm)
            m_PackageDataName.Add("FaxOriginalWidth3")     	'FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3 ' スキャン可能原稿用紙サイズ:A4
            m_PackageDataName.Add("Compression_Mh")        	'FaxConfiguration.IfaxMode.Capability.Compression.Mh ' 画像圧縮形式 MH
            m_PackageDataName.Add("Compression_Mr")        	'FaxConfiguration.IfaxMode.Capability.Compression.Mr ' 画像圧縮形式 MR
            m_PackageDataName.Add("Compression_Mmr")        	'FaxConfiguration.IfaxMode.Capability.Compression.Mmr ' 画像圧縮形式 MMR
            m_PackageDataName.Add("WebDavUser")            	'SendConfiguration.AddressInfo.WebDavMode.User ' WebDavユーザー
            m_PackageDataName.Add("WebDavPassword")        	'SendConfiguration.AddressInfo.WebDavMode.Password ' WebDavパスワード
            m_PackageDataName.Add("WebDavFolder")           	'SendConfiguration.AddressInfo.WebDavMode.Folder 'フォルダ
            m_PackageDataName.Add("WebDavAddress")          	'SendConfiguration.AddressInfo.WebDavMode.Address ' フォルダ名
            m_PackageDataName.Add("WebDavPortNo")           	'SendConfiguration.AddressInfo.WebDavMode.PortNo ' ポート番号
            m_PackageDataName.Add("WebDavProxy")            	'SendConfiguration.AddressInfo.WebDavMode.Proxy ' プロキシサーバ経由
            m_PackageDataName.Add("WebDavSsl")            		'SendConfiguration.AddressInfo.WebDavMode.Ssl
        End Sub

        ''' <summary>PackageData のヘッダーレコードを取得します。</summary>
        ''' <returns>PackageData のヘッダー文字列が返されます。</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Appends every name but the last with a trailing tab, then appends the last one
            ' alone, so the header ends without a separator. The shared constructor fills the
            ' list, so Count - 1 indexes its last name.
            Dim sbHeader As New StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sbHeader.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            sbHeader.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return sbHeader.ToString
        End Function

        ''' <summary>SMIME PackageDataのヘッダーレコードを取得します。</summary>
        ''' <returns>SMIME PackageData のヘッダー文字列が返されます。</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' A fixed four-column header matching the four fields that GetSmimePackageDataRecord
            ' writes: the literal "Abbr", the number, a size and the converted certificate text.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>
        ''' CertSize is half the character length of the certificate string, and it stays 0 when
        ''' there is no certificate. Convert.ToInt32 rounds the Double quotient to the nearest even
        ''' number, so a 10-character string gives 5 and a 7-character string gives 4 (3.5 rounds up
        ''' to 4). The certificate text is then passed through ConvertHexDataToMimeData for the last
        ''' column.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim mimeCertDataSize As Integer = 0
            Dim CertificationData As String = SendConfiguration.AddressInfo.CertificationData
            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                mimeCertDataSize = Convert.ToInt32((CertificationData.Length / 2))
            End If
            Return "Abbr" & vbTab _
            + AbbrNo & vbTab _
            + CStr(mimeCertDataSize) & vbTab _
            + ConvertHexDataToMimeData(CertificationData)
        End Function


        ''' <summary>PackageData のデータレコードを取得します。</summary>
        ''' <returns>PackageData のデータ文字列が返されます。</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' GetValueByPath resolves each dotted path against this instance, and the values are
            ' joined with tabs in the same order as the header columns. Adding a column means
            ' adding the header name and the path at the same index.
            Dim strBuilder As New StringBuilder
            Dim names As String() = New String() _
            { _
                "AbbrNo",
                "Name", _
                "SearchKey", _
                "WellUse", _
                "SendConfiguration.AddressInfo.SendMode", _
                "ReferLicence.UseReferLicence",
                "ReferLicence.ReferPossibleLevel",
                "ReferLicence.ReferGroupNo",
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
                    "SendConfiguration.AddressInfo.WebDavMode.Ssl" _
           }

            Dim namePath As String

            For i As Integer = 0 To names.Length - 1
                namePath = names(i)
                strBuilder.Append(GetValueByPath(Me, namePath))
                ' Leaving out the separator after the last value keeps the field count equal to
                ' the header's.
                If i <> names.Length - 1 Then
                    strBuilder.Append(vbTab)
                End If
            Next

            Return strBuilder.ToString

        End Function

#End Region

        ''' <summary>
        ''' When _DoInit is True, the number is also cleared and EditFlag returns to NotRegistered.
        ''' When it is False, both are kept, so an entry can be emptied while keeping its number and
        ''' edit state. The nested settings are reset in place through their own SetDefault rather
        ''' than replaced, so any references to them held elsewhere see the reset values.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                myAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            myName = ""
            mySearchKey = "Other"
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"
            ' OldAbbrNo is cleared in both modes, unlike AbbrNo.
            Me.OldAbbrNo = ""
        End Sub


        ''' <summary>
        ''' Kept out of the XML. Within this class only SetDefault writes it, and Copy does not
        ''' carry it over.
        ''' </summary>
        Private myOldAbbrNo As String = ""
        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property

        ''' <summary>表示用アドレス番号を返します。</summary>
        ''' <value>XML格納用の番号が数字のときは４術で返されます。</value>
        ''' <returns>数字の場合は４桁にパディングされた文字列を返します。 </returns>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' The IsNumeric check must pass before padding. "7" becomes "0007", "12345" stays
                ' unchanged because PadLeft never shortens, and non-numeric text such as "" yields
                ' "".
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(CAbbr.LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>よく使うアドレスかどうかを指していますか。</summary>
        ''' <value>TRUE=よく使う FALSE=よく使わない</value>
        ''' <returns>TRUE=よく使う</returns>
        ''' <remarks>Optional属性を回避するため wellUse は文字列型としてあります。</remarks>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing and "" are read as False before reaching CBool, which would reject empty
                ' text. Any other text goes to CBool: "True", "False" or numeric strings convert,
                ' and other words throw InvalidCastException.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) stores "True", which keeps the string in the form that Equals and
                ' GetKeyString see.
                myWellUse = CStr(value)
            End Set
        End Property

        ''' <summary>オブジェクトは登録されていますか？</summary>
        ''' <remarks>編集中のオブジェクトは対象外です。</remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as an entry but not as edited. Deleted, NotRegistered and the
            ' error flags do not count as entries.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                      CEnumDefine.EEditFlag.Appended, _
                      CEnumDefine.EEditFlag.Registered
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>オブジェクトは編集されましたか？</summary>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited even though IsEntry is False for it, while Registered does
            ' not count as edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                      CEnumDefine.EEditFlag.Appended, _
                      CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>オブジェクトはエラーですか？</summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary> オブジェクトは有効ですか?</summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The result is True for Modified, Appended, Registered,
            ' OnError and OnErrorDuplicate.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>アドレス送信モードがBOX(BOX/BoxBody含む)か</summary>
        Public Function IsSendModeTypeBox() As Boolean
            ' Only the three box modes return True. Every other mode, whether listed or not, falls
            ' to False.
            Select Case WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box, _
                     CEnumDefine.SendModeType.BoxBody, _
                     CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case CEnumDefine.SendModeType.Ifax, _
                     CEnumDefine.SendModeType.GroupAbbr, _
                     CEnumDefine.SendModeType.UniversalSend, _
                     CEnumDefine.SendModeType.None, _
                     CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary> 送信モード情報を返します。</summary>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Maps the stored SendMode text to the enum, where "" means NotRegistered. Text not
            ' listed here leaves the Select without a Return, so the function yields the default
            ' value of SendModeType.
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

        ''''' <summary>送信グループ情報を返します。</summary>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Any SendGroup other than "Scan" or "Fax", including empty text or Nothing, is
            ' reported as DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary> 送信グループは Scan かを返します。</summary>
        Public Function IsSendGroupScan() As Boolean
            ' Both group helpers compare the mapped group, so a DoNotCare group makes each of them
            ' return False.
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary> 送信グループは Fax かを返します。</summary>
        Public Function IsSendGroupFax() As Boolean
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>対象の機種を返します。</summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Only "Monochrome" and "Color" are mapped. Any other model text ends without a Return
            ' and gives the default value of TargetModelType.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function


        ''' <summary>
        ''' Defaults to "Public" here and in SetDefault. Copy and Equals include it, but neither
        ''' package record writes it.
        ''' </summary>
        Private myAddressKind As String = "Public"
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' A runtime-only flag kept out of the XML. Copy does not copy it and Equals does not
        ''' compare it.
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

        ''' <summary>
        ''' Like IsLinkedToTsi, it is excluded from the XML, from Copy and from Equals.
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
