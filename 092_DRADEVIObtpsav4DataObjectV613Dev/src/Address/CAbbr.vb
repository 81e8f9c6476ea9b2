' Holds one Abbr address entry and turns it into tab-separated package rows. Plain properties
' carry the entry's own fields, and nested send, fax and reference-permission objects carry the
' rest; XmlType and XmlIgnore decide what the XmlSerializer writes. The shared constructor fills
' the header name list once, and GetPackageHeader must line up column for column with the path
' list in GetPackageDataRecord. The S/MIME and photo header and record methods pair up the same
' way. EditFlag alone drives the IsEntry, IsEdited, IsError and IsExist checks, while the WhatIsMy
' methods map the SendMode, SendGroup and model strings to CEnumDefine values.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports System.Text
Imports System.Collections.Specialized

Namespace Address

    ''' <summary>
    '''　Abbr設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Abbr")> _
    Public Class CAbbr

        ''' <summary> アドレス番号の形式定義(n桁固定) </summary>
        Public Const LENGTH_NUMBER As Integer = 4
        ''' <summary> 言語 </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' Default for Language in both the field initialiser and SetDefault; Language_Zh_Cn is the
        ''' only other value declared here, but the setter accepts any string.
        ''' </summary>
        Public Const Language_Other As String = "Other"


#Region "各種プロパティ"

        ''' <summary> アドレス番号 </summary>
        Private myAbbrNo As String = ""
        ''' <summary>
        ''' Kept as a string; DispAbbrNo pads it to LENGTH_NUMBER digits for display, and it is the
        ''' first value written in the package, S/MIME and photo records.
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property

        ''' <summary> 名前 </summary>
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary> フリガナ </summary> 
        Private myFurigana As String = String.Empty
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property

        ''' <summary> 言語 </summary> 
        Private myLanguage As String = Language_Other
        ''' <summary>
        ''' Copied, compared and written as the last package column, after Furigana.
        ''' </summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property


        ''' <summary> 検索キー </summary>
        Private mySearchKey As String = ""
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property


        ''' <summary> WellUse </summary>
        Private myWellUse As String = CStr(False)
        ''' <summary>
        ''' Stored as text so it serialises as written, defaulting to "False" through CStr(False).
        ''' IsWellUse reads it as a Boolean, and Equals compares it case-insensitively, so "true"
        ''' and "True" count as the same.
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property


        ''' <summary> 通信設定有効 </summary>
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' Copied by Copy and compared by Equals, but it has no column in GetPackageDataRecord.
        ''' </summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property


        ''' <summary> 送信設定 </summary>
        Private mySendConfiguration As New CSendConfiguration()
        ''' <summary>
        ''' Created with the instance, so it is not Nothing unless a caller assigns Nothing;
        ''' GetKeyString, the record methods and WhatIsMySendMode dereference it and its AddressInfo
        ''' directly.
        ''' </summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property


        ''' <summary> FAX設定 </summary>
        Private myFaxConfiguration As New CFaxConfiguration()
        ''' <summary>
        ''' Created with the instance; the package record and WhatIsMyTargetModel read its nested
        ''' FaxCommonMode, NetworkFaxMode and IfaxMode values through it.
        ''' </summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property


        ''' <summary> 編集ステータス </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.[NotRegistered]
        ''' <summary>
        ''' Starts as NotRegistered, and IsEntry, IsEdited, IsError and IsExist read only this
        ''' field. Copy carries it over, but Equals does not compare it.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property


        ''' <summary> 参照権限 </summary>
        Private myReferLicence As New CReferLicence()
        ''' <summary>
        ''' Created with the instance; its UseReferLicence, ReferPossibleLevel and ReferGroupNo fill
        ''' three package columns.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region

        '----------------------------------------------------------------------------------------------------------------

#Region "不必要なクラス内からしかアクセスしないもの・クラス専用のもの"


#End Region

        '----------------------------------------------------------------------------------------------------------------

#Region "クラス"


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' このクラスそのもののコピーを作成する
        ''' </summary>
        ''' <returns>インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbr
            ' Builds a new instance and assigns each serialised property. Nested objects are
            ' duplicated through their own Copy, so the clone shares no child object with this
            ' one, while strings are shared because they are immutable. OldAbbrNo, IsLinkedToTsi
            ' and IsLinkedToForward are not assigned, so the clone has their defaults.
            Dim retAbbr As New CAbbr()

            'コピー
            retAbbr.AbbrNo = AbbrNo
            retAbbr.EditFlag = EditFlag
            retAbbr.Name = Name
            retAbbr.Furigana = Furigana
            retAbbr.Language = Language
            retAbbr.SearchKey = SearchKey
            retAbbr.WellUse = WellUse
            retAbbr.EnableCommunicationSetting = EnableCommunicationSetting
            ' Each child's Copy is called on the current value, so these three properties must not
            ' be Nothing when Copy runs.
            retAbbr.SendConfiguration = SendConfiguration.Copy()
            retAbbr.FaxConfiguration = FaxConfiguration.Copy()
            retAbbr.ReferLicence = ReferLicence.Copy()
            retAbbr.AddressKind = AddressKind
            retAbbr.IsWriteFailDuringJobExecution = IsWriteFailDuringJobExecution
            Return retAbbr
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <returns>True:一致 False:不一致</returns>
        ''' <remarks>Equalsメソッドをオーバーライドしなかったため別名のメソッドを定義</remarks>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            '比較
            With objInfo
                ' objInfo and each string property on this side must be non-Nothing, because both
                ' are dereferenced directly. Checks run in field order and stop at the first
                ' difference; EditFlag, OldAbbrNo and the two link flags take no part.
                If Not AbbrNo.Equals(.AbbrNo) Then Return False '一致しない場合、この時点で終了。以後同様
                If Not Name.Equals(.Name) Then Return False
                If Not Furigana.Equals(.Furigana) Then Return False
                If Not Language.Equals(.Language) Then Return False
                If Not SearchKey.Equals(.SearchKey) Then Return False
                ' ToUpper on both sides makes this one comparison case-insensitive, so "False" and
                ' "FALSE" match; the other strings must match exactly.
                If Not WellUse.ToUpper().Equals(.WellUse.ToUpper()) Then Return False
                If Not EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
                ' Nested settings are compared through the child classes' own Equals, with the
                ' other entry's child as the argument.
                If Not SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not FaxConfiguration.Equals(.FaxConfiguration) Then Return False
                If Not ReferLicence.Equals(.ReferLicence) Then Return False
                If Not AddressKind.Equals(.AddressKind) Then Return False
                If Not IsWriteFailDuringJobExecution.Equals(.IsWriteFailDuringJobExecution) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' 判定項目の連結文字列を作成
        ''' </summary>
        ''' <returns>連結文字列</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Joins Name, SearchKey and WellUse, each followed by CrLf, then appends the address
            ' info's own key string. For example, Name "Sales", SearchKey "S" and WellUse "False"
            ' give "Sales", CrLf, "S", CrLf, "False", CrLf, and then that key. AbbrNo, Furigana
            ' and the other fields do not affect the result.
            Dim retString As New StringBuilder()

            '項目を連結
            retString.Append(Name).Append(ControlChars.CrLf)
            retString.Append(SearchKey).Append(ControlChars.CrLf)
            retString.Append(WellUse).Append(ControlChars.CrLf)
            retString.Append(SendConfiguration.AddressInfo.GetKeyString())

            '戻り
            Return retString.ToString()
        End Function


        ''' <summary>
        ''' パッケージデータの項目
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' Runs once, before the first use of any shared member, so GetPackageHeader always sees
        ''' the full list. The 62 names here correspond by position to the 62 paths in
        ''' GetPackageDataRecord, for example EMailTo to EmailMode.ToInfo. Adding, removing or
        ''' reordering an entry in one list without the other shifts every later column.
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
            ' Sits at the same position as the AddressKind path, whose value GetPackageDataRecord
            ' sets to Public before writing.
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        ''' <summary>
        ''' パッケージデータのメンバーの順にパッケージヘッダーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            ' Writes the names tab-separated with no trailing tab. The 62 names give 61 tabs, plus
            ' one more after NetworkType when isVLAN is set, matching the NW2 prefix of the VLAN
            ' data record.
            Dim retHeader As New StringBuilder

            If isVLAN Then
                retHeader.Append("NetworkType" & vbTab)
            End If

            ' Stops one short so the last name can be appended below without a separator; this
            ' needs at least one entry, which the shared constructor provides.
            For ii As Integer = 0 To m_PackageDataName.Count - 2
                retHeader.Append(m_PackageDataName(ii) & vbTab)
            Next
            retHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return retHeader.ToString
        End Function

        ''' <summary>
        ''' S/Mime用パッケージヘッダーを取得する
        ''' </summary>
        ''' <param name="isVLAN">VLAN機種フラグ</param>
        ''' <returns>パッケージヘッダー</returns>
        ''' <remarks>Abbr/MultiAbbr/TSI共通のヘッダーとする。</remarks>
        Public Shared Function GetSmimePackageHeader(Optional ByVal isVLAN As Boolean = False) As String
            ' Column order matches GetSmimePackageDataRecord, where the VLAN form's extra
            ' NetworkType column is filled by NW2.
            If isVLAN Then
                Return "NetworkType" & vbTab & "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            Else
                Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            End If
        End Function

        ''' <summary>
        ''' Photo用パッケージヘッダーを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPhotoPackageHeader() As String
            ' This header has no VLAN variant; its columns line up with GetPhotoPackageDataRecord,
            ' which writes Abbr, Public, AbbrNo, the size and the data in this order.
            Return "AddressType" & vbTab & "AddressKind" & vbTab & "AddressNo" & vbTab & "PhotoSize" & vbTab & "PhotoData"
        End Function

        ''' <summary>
        ''' 自分のS/MIMEデータをパッケージの行形式に変換する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            'length, MIMEの順で書き込む
            Dim certLen As Integer = 0
            ' The certificate is held as hex text, two characters per byte.
            Dim hexData As String = SendConfiguration.AddressInfo.CertificationData
            If Not SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The size in bytes is half the hex length, so 256 hex characters give 128.
                ' Convert.ToInt32 on the Double rounds half to even, so an odd length such as 5
                ' yields 2. When the data is Nothing the size stays 0, and the Nothing value is
                ' still passed to the converter below.
                certLen = Convert.ToInt32(hexData.Length / 2)
            End If

            If isVLAN Then
                ' NW2 fills the NetworkType column and Abbr fills AddressType, followed by the
                ' number, the byte count and the converted data.
                Return "NW2" & vbTab & "Abbr" & vbTab & AbbrNo & vbTab & CStr(certLen) & vbTab & CDataUtility.ConvertHexDataToMimeData(hexData)
            Else
                Return "Abbr" & vbTab & AbbrNo & vbTab & CStr(certLen) & vbTab & CDataUtility.ConvertHexDataToMimeData(hexData)
            End If
        End Function

        ''' <summary>
        ''' 自分のPhotoデータをパッケージの行形式に変換する
        ''' </summary>
        ''' <returns>パッケージの行データ</returns>
        ''' <remarks></remarks>
        Public Function GetPhotoPackageDataRecord() As String
            'length, MIMEの順で書き込む
            Dim photoLen As Integer = 0
            Dim hexData As String = SendConfiguration.AddressInfo.PhotoData
            If Not SendConfiguration.AddressInfo.PhotoData Is Nothing Then
                ' Uses the same hex-to-byte sizing as the S/MIME record, so 0 is written when
                ' there is no photo data.
                photoLen = Convert.ToInt32(hexData.Length / 2)
            End If
            ' The AddressKind column is written as the fixed text Public, not read from the
            ' AddressKind property.
            Return "Abbr" & vbTab _
                    & "Public" & vbTab _
                    & AbbrNo & vbTab _
                    & CStr(photoLen) & vbTab _
                    & CDataUtility.ConvertHexDataToMimeData(hexData)
        End Function


        ''' <summary>
        ''' 自分をパッケージの行形式に変換する
        ''' </summary>
        ''' <returns>パッケージの行データ</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal isVLAN As Boolean = False) As String
            ' Resolves each dotted path against this object through CDataUtility.GetValueByPath
            ' and joins the values with tabs, with no trailing tab. The path order is the column
            ' order of GetPackageHeader, so the two must always be changed together.
            Dim retData As New StringBuilder
            ' Each entry is a property path starting at this object, for example
            ' SendConfiguration.AddressInfo.FtpServerMode.PortNo reaches the FTP port through
            ' three nested objects.
            Dim dataList As String() = {"AbbrNo", _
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
            Dim data As String

            ' Assigns the property on this instance, not just in the output, so the AddressKind
            ' column is always Public and the object keeps that value after the call.
            AddressKind = "Public"

            ' VLAN rows start with NW2 to fill the NetworkType column that GetPackageHeader adds
            ' for the same flag.
            If isVLAN Then
                retData.Append("NW2" & vbTab)
            End If

            For ii As Integer = 0 To dataList.Length - 1
                data = dataList(ii)
                retData.Append(CDataUtility.GetValueByPath(Me, data))

                ' A tab goes only between values, so 62 values produce 61 tabs, matching the
                ' header.
                If ii <> dataList.Length - 1 Then
                    retData.Append(vbTab)
                End If
            Next
            Return retData.ToString

        End Function

        ''' <summary>
        ''' デフォルト設定する
        ''' </summary>
        ''' <param name="_DoInit"></param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False the address number and edit status are kept and only the content
            ' is reset; with True they also return to an empty number and NotRegistered.
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.[NotRegistered]
            End If
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = Language_Other
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""

            ' The child objects are reset in place rather than replaced, so any reference already
            ' held to them sees the defaults.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()

            myAddressKind = "Public"

            OldAbbrNo = ""

            ' IsLinkedToTsi and IsLinkedToForward are not touched here and keep their values.
            myIsWriteFailDuringJobExecution = False
        End Sub


        ''' <summary>元アドレス番号(チェックで使用)</summary>
        Private myOldAbbrNo As String = ""
        ''' <summary>
        ''' XmlIgnore keeps it out of serialised data, and Copy does not carry it, so it only holds
        ''' what callers set on this instance.
        ''' </summary>
        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property

        ''' <summary>画面表示用のアドレス番号</summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' A numeric number is left-padded with zeros to LENGTH_NUMBER, so "12" becomes
                ' "0012", while "12345" stays as it is because PadLeft never truncates. A
                ' non-numeric or empty number shows as an empty string.
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>WellUse</summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Empty or Nothing counts as False instead of reaching CBool, which throws on an
                ' empty string; any other text CBool cannot convert still throws
                ' InvalidCastException.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", which CBool reads back and which match the WellUse
                ' default.
                myWellUse = CStr(value)
            End Set
        End Property

        ''' <summary>通信中の表示用フラグ</summary>
        Private myIsWriteFailDuringJobExecution As Boolean = False
        ''' <summary>
        ''' Excluded from XML but still copied, compared and cleared by SetDefault.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWriteFailDuringJobExecution() As Boolean
            Get
                Return myIsWriteFailDuringJobExecution
            End Get
            Set(ByVal value As Boolean)
                myIsWriteFailDuringJobExecution = value
            End Set
        End Property

        ''' <summary>
        ''' 編集エントリー判定
        ''' </summary>
        ''' <returns>
        ''' True：　Registered、Modified、Appended
        ''' 
        ''' False：　上記以外のステータス
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' An entry is one the device holds or will hold: Appended, Modified and Registered.
            Select Case myEditFlag
                ' Deleted and the two error states return False, so an OnError entry is not an
                ' entry here, although IsExist counts it.
                Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 登録データ判定
        ''' </summary>
        ''' <returns>
        ''' Trueの場合、
        ''' Modified
        ''' Appended
        ''' Deleted
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Unlike IsEntry, this set includes Deleted and excludes Registered: a Deleted
                ' entry is edited but not an entry, and a Registered one is the reverse.
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在するアドレスかの判定
        ''' </summary>
        ''' <returns>
        ''' [Trueの場合]
        ''' Registered
        ''' Modified
        ''' Appended
        ''' OnError
        ''' OnErrorDuplicate
        ''' [Falseの場合]
        ''' IF含む上記以外のステータス
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. Because the two flag sets are disjoint, the result is True
            ' for Appended, Modified, Registered, OnError and OnErrorDuplicate, and False for
            ' NotRegistered and Deleted.
            Return IsEntry() Or IsError()
        End Function


        ''' <summary>
        ''' 書き込み中のエラーかどうかの判定
        ''' </summary>
        ''' <returns>
        ''' [Trueの場合]
        ''' TxError 
        ''' DeleteError 
        ''' [Falseの場合]
        ''' IF含む上記以外のステータス
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' True only for OnError and OnErrorDuplicate.
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' send_mode:Boxかどうかの判定
        ''' </summary>
        ''' <returns>
        ''' True：　Box
        ''' 　　　　　BoxBody
        ''' 　　　　　BoxFiery
        ''' False:　Box以外
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsSendModeTypeBox() As Boolean
            ' Goes through the mapped SendModeType, so a SendMode string that maps to no case
            ' never counts as Box.
            Select Case WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.BoxBody, CEnumDefine.SendModeType.BoxFiery
                    Return True

                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' 自分のSendModeタイプ取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Matches the SendMode string against each case. An empty string maps to
            ' NotRegistered, and VB string comparison treats Nothing as empty, so an unset value
            ' does too. A string matching no case leaves the function without a Return, so it
            ' yields the zero value of SendModeType.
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
        ''' 自分のSendGroupタイプ取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Any value other than Scan or Fax, including an empty one, maps to DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' SendGroupタイプがScanであるか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function IsSendGroupScan() As Boolean
            ' This check and IsSendGroupFax depend only on the mapping in WhatIsMySendGroup.
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' SendGroupタイプがFaxであるか否か
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 自分のTargetModelタイプ取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Only Monochrome and Color are mapped; any other model string returns the zero value
            ' of TargetModelType.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function

#End Region

        '----------------------------------------------------------------------------------------------------------------


#Region "依存項目"

        ''' <summary> アドレス種別 </summary>
        ''' <remarks></remarks>
        Private myAddressKind As String = "Public"
        ''' <summary>
        ''' Defaults to Public and is reset to Public by SetDefault; GetPackageDataRecord also
        ''' assigns Public before writing.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property


#End Region


#Region "変更に伴うDPBレスポンス対応用"


        ''' <summary>TSIに紐づくかどうか</summary>
        Private m_IsLinkedToTsi As Boolean
        ''' <summary>
        ''' Not serialised, copied or compared, and not reset by SetDefault, so its value lives only
        ''' on this instance.
        ''' </summary>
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
        ''' TSI端末に紐づくかどうか
        ''' </summary>
        ''' <remarks></remarks>
        Private m_IsLinkedToForward As Boolean
        ''' <summary>
        ''' Handled like IsLinkedToTsi: it is left out of the XML, Copy, Equals and SetDefault.
        ''' </summary>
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

    End Class 'CAbbr

End Namespace
