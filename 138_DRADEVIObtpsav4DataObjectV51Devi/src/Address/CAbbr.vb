' Holds one single address (Abbr) entry as string fields plus nested send, fax and licence
' objects, and turns it into tab-separated package rows for export and import. The shared
' constructor fills a fixed list of 62 column names, and GetPackageHeader joins them into the
' header row. GetPackageDataRecord builds the matching value row by resolving a parallel list of
' 62 property paths through CDataUtility.GetValueByPath, so the two lists must keep the same
' order. Certificate and photo data go into separate rows whose columns match
' GetSmimePackageHeader and GetPhotoPackageHeader. EditFlag drives IsEntry, IsEdited, IsError and
' IsExist, and the WhatIsMy functions map the string settings SendMode, SendGroup and Model onto
' enums.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address

Namespace Address

''' <summary>
''' 単アドレスデータクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(TypeName:="Abbr")> _
Public Class CAbbr

    ''' <summary>
    ''' Every field starts with a value, so a new object can be compared, copied or exported without
    ''' null checks on these strings.
    ''' </summary>
    Private myAbbrNo As String = ""
    Private myName As String = ""
    Private myFurigana As String = String.Empty
    Private myLanguage As String = Language_Other
    Private mySearchKey As String = ""
    ''' <summary>
    ''' WellUse is kept as text, not as a Boolean; CStr(False) stores "False", the same form the
    ''' IsWellUse setter writes.
    ''' </summary>
    Private myWellUse As String = CStr(False)
    Private myEnableCommunicationSetting As String = ""
    Private mySendConfiguration As New CSendConfiguration
    Private myFaxConfiguration As New CFaxConfiguration
    ''' <summary>
    ''' A new entry starts as NotRegistered, so IsEntry, IsEdited and IsError all return False until
    ''' the flag is changed.
    ''' </summary>
    Private myEditFlag As EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
    Private myReferLicence As CReferLicence = New CReferLicence
    ''' <summary>
    ''' The default "Public" is also the literal that the package export writes in the AddressKind
    ''' column.
    ''' </summary>
    Private myAddressKind As String = "Public"
    ''' <summary>
    ''' Only set and cleared through OldAbbrNo and SetDefault; it is not copied, compared or
    ''' XML-serialized.
    ''' </summary>
    Private myOldAbbrNo As String = ""

    ''' <summary>アドレスNo最大桁数（数字）</summary>
    Public Const LENGTH_NUMBER As Integer = 4
    ''' <summary>アドレス帳言語：中国語（簡）</summary>
    Public Const Language_Zh_Cn As String = "Zh_Cn"
    ''' <summary>アドレス帳言語：その他</summary>
    Public Const Language_Other As String = "Other"

    ''' <summary>アドレスNo</summary>
    Public Property AbbrNo() As String
        Get
            Return myAbbrNo
        End Get
        Set(ByVal value As String)
            myAbbrNo = value
        End Set
    End Property

    ''' <summary>名前(表示用）「fax」or「itu-fax」等</summary>
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal value As String)
            myName = value
        End Set
    End Property

    ''' <summary>フリガナ 「fax」or「itu-fax」等</summary>
    Public Property Furigana() As String
        Get
            Return myFurigana
        End Get
        Set(ByVal value As String)
            myFurigana = value
        End Set
    End Property
    ''' <summary>アドレス帳の言語</summary>
    Public Property Language() As String
        Get
            Return myLanguage
        End Get
        Set(ByVal value As String)
            myLanguage = value
        End Set
    End Property

    ''' <summary>検索キー</summary>
    Public Property SearchKey() As String
        Get
            Return mySearchKey
        End Get
        Set(ByVal value As String)
            mySearchKey = value
        End Set
    End Property

    ''' <summary>【Data】よく使う宛先指定設定。
    ''' <para>True  : よく使う宛先</para>
    ''' <para>False : よく使う宛先ではない</para>
    ''' </summary>
    Public Property WellUse() As String
        Get
            Return myWellUse
        End Get
        Set(ByVal value As String)
            myWellUse = value
        End Set
    End Property

    ''' <summary>アドレス帳の有効な通信設定を設定します。</summary>
    ''' <remark>空文字の場合は全ての通信で有効にしたい場合</remark>
    ''' <remark>"Scan"の場合はスキャン宛先に有効にしたい場合</remark>
    ''' <remark>"Fax"の場合はFAX宛先に有効にしたい場合</remark>
    ''' <remark>"Fax" または空文字以外の場合はFAX宛の有効無効を設定する必要が有ります。</remark>
    Public Property EnableCommunicationSetting() As String
        Get
            Return myEnableCommunicationSetting
        End Get
        Set(ByVal value As String)
            myEnableCommunicationSetting = value
        End Set
    End Property

    ''' <summary>送信設定パラメータ</summary>
    Public Property SendConfiguration() As CSendConfiguration
        Get
            Return mySendConfiguration
        End Get
        Set(ByVal value As CSendConfiguration)
            mySendConfiguration = value
        End Set
    End Property

    ''' <summary>FAX設定パラメータ</summary>
    Public Property FaxConfiguration() As CFaxConfiguration
        Get
            Return myFaxConfiguration
        End Get
        Set(ByVal value As CFaxConfiguration)
            myFaxConfiguration = value
        End Set
    End Property

    ''' <summary>編集状態フラグ　true:更新対象</summary>
    Public Property EditFlag() As EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal value As EEditFlag)
            myEditFlag = value
        End Set
    End Property

    ''' <summary>機能使用制限</summary>
    Public Property ReferLicence() As CReferLicence
        Get
            Return myReferLicence
        End Get
        Set(ByVal value As CReferLicence)
            myReferLicence = value
        End Set
    End Property


    ''' <summary>
    ''' 空のアドレスオブジェクトを生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 当データクラスのコピーを行います。新しいオブジェクトは元のオブジェクトと同じ値を持つ、新しいインスタンスになります。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAbbr
        ' Builds a new instance and fills it property by property; OldAbbrNo and the two link
        ' flags are not set, so the copy keeps their defaults.
        Dim ret As New CAbbr

        With ret
            .AbbrNo = Me.AbbrNo
            .EditFlag = Me.EditFlag
            .Name = Me.Name
            .Furigana = Me.Furigana
            .Language = Me.Language
            .SearchKey = Me.SearchKey
            .WellUse = Me.WellUse
            .EnableCommunicationSetting = Me.EnableCommunicationSetting
            ' The nested configurations are copied through their own Copy methods, so editing the
            ' copy's send, fax or licence settings does not touch this object's instances.
            .SendConfiguration = SendConfiguration.Copy
            .FaxConfiguration = FaxConfiguration.Copy
            .ReferLicence = Me.ReferLicence.Copy
            .AddressKind = Me.AddressKind
        End With
        Return ret
    End Function

    ''' <summary>
    ''' 当データクラスが同一であるかを比較します。
    ''' </summary>
    ''' <param name="objInfo">アドレスオブジェクト</param>
    ''' <returns>比較結果
    ''' <para>True  : 同一</para>
    ''' <para>False : 同一ではない</para>
    ''' </returns>
    ''' <remarks>
    ''' 【処理】当データクラスが指定のオブジェクトと同じであるかを判断します。各プロパティを比較し、すべてが同一であれば True を返し、それ以外は False を返します。
    ''' </remarks>
    Public Function Equals(ByVal objInfo As CAbbr) As Boolean

        ' objInfo is dereferenced with no Nothing check, so passing Nothing raises a
        ' NullReferenceException at the first comparison.
        With objInfo
            'アドレスNo
            If Not Me.AbbrNo.Equals(.AbbrNo) Then Return False
            '名前(表示用）「fax」or「itu-fax」等
            If Not Me.Name.Equals(.Name) Then Return False
            'フリカナ
            If Not Me.Furigana.Equals(.Furigana) Then Return False
            'アドレス帳の言語
            If Not Me.Language.Equals(.Language) Then Return False
            '検索Key
            If Not Me.SearchKey.Equals(.SearchKey) Then Return False
            'よく使用する宛先の設定
            If Not WellUse.ToUpper.Equals(.WellUse.ToUpper) Then Return False
            'アドレス帳の有効な通信設定
            If Not EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
            '送信設定パラメータ
            If Not Me.SendConfiguration.Equals(.SendConfiguration) Then Return False
            'Fax設定パラメータ
            If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then Return False
            '機能使用制限
            If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False
            'アドレス種別
            If Not Me.AddressKind.Equals(.AddressKind) Then Return False
            ' Reached only when all eleven checks match; OldAbbrNo and the two link flags play no
            ' part in equality.
            Return True
        End With
    End Function

    ''' <summary>
    ''' 検索キー用文字列を返す
    ''' </summary>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Public Function GetKeyString() As String
        ' The result is Name, SearchKey, WellUse and the address info's own key joined by CRLF;
        ' for example, Name "Sales", SearchKey "S" and WellUse "False" give "Sales", CRLF, "S",
        ' CRLF, "False", CRLF, followed by the address key text.
        Dim mystr As New StringBuilder
        mystr.Append(Name)
        mystr.Append(vbCrLf)
        mystr.Append(SearchKey)
        mystr.Append(vbCrLf)
        mystr.Append(WellUse)
        mystr.Append(vbCrLf)
        mystr.Append(SendConfiguration.AddressInfo.GetKeyString)
        Return mystr.ToString
    End Function

    ''' <summary>
    ''' アドレスのパッケージデータ項目を保持します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared m_PackageDataName As Specialized.StringCollection

    ''' <summary>
    ''' 当クラスのフィールドスタティック　コンストラクタを行います。
    ''' </summary>
    ''' <remarks></remarks>
    Shared Sub New()
        ' Column order here matches pathList in GetPackageDataRecord position by position, and
        ' both lists hold 62 entries; an entry added to one must be added at the same position in
        ' the other.
        m_PackageDataName = New Specialized.StringCollection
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
    ''' アドレスのパッケージデータ項目のヘッダー文字列をCSVで格納して返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPackageHeader() As String
        ' The header is joined with tabs, not commas, even though the summary says CSV.
        Dim mystr As New StringBuilder
        ' Appends every name except the last with a trailing tab, then adds the last name alone,
        ' so the row has no trailing tab; the shared constructor ensures the collection is never
        ' empty here.
        For i As Integer = 0 To m_PackageDataName.Count - 2
            mystr.Append(m_PackageDataName(i) + vbTab)
        Next

        mystr.Append(m_PackageDataName(m_PackageDataName.Count - 1))
        Return mystr.ToString
    End Function

    ''' <summary>
    ''' CSVファイルS/MIME用ヘッダー取得（インポート時用）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSmimePackageHeader() As String
        ' Column layout for certificate rows; GetSmimePackageDataRecord writes its values in the
        ' same four-column order.
        Dim mystr As String = "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        Return mystr
    End Function

    ''' <summary> CSVファイル写真用ヘッダー取得（インポート時用）</summary>
    Public Shared Function GetPhotoPackageHeader() As String
        ' Column layout for photo rows; GetPhotoPackageDataRecord writes the same five columns in
        ' this order.
        Dim mystr As String = "AddressType" & vbTab & "AddressKind" & vbTab & "AddressNo" & vbTab & "PhotoSize" & vbTab & "PhotoData"
        Return mystr
    End Function

    ''' <summary>
    ''' ユーザ（S/MIME）の設定項目のパッケージデータを生成します。
    ''' </summary>
    Public Function GetSmimePackageDataRecord() As String
        Dim strData As String

        ' The certificate is held as a hex string, two characters per byte.
        Dim strCer As String = SendConfiguration.AddressInfo.CertificationData
        Dim certLen As Integer = 0
        If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
            ' The byte count is half the hex length: "0A1B2C" has 6 characters and gives 3.
            ' Convert.ToInt32 rounds a half to the nearest even number, so an odd length of 5
            ' gives 2. When there is no certificate the count stays 0.
            certLen = Convert.ToInt32(strCer.Length / 2)            'byte数
        End If

        ' Produces "Abbr", AbbrNo, the byte count and the converted certificate data, separated by
        ' tabs, matching GetSmimePackageHeader.
        strData = "Abbr" & vbTab & AbbrNo & vbTab & CStr(certLen) & vbTab & CDataUtility.ConvertHexDataToMimeData(strCer)
        Return strData
    End Function

    ''' <summary>
    ''' アドレスの写真の設定項目のパッケージデータを生成します。
    ''' </summary>
    Public Function GetPhotoPackageDataRecord() As String
        Dim photoLen As Integer = 0
        Dim PhotoData As String = SendConfiguration.AddressInfo.PhotoData
        If SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
            ' Same hex-to-byte halving as the certificate row; when there is no photo, the size
            ' column reads 0.
            photoLen = Convert.ToInt32(PhotoData.Length / 2)            'byte数
        End If
        ' The AddressKind column is the literal "Public" here, whatever this entry's AddressKind
        ' holds.
        Dim strData As String = "Abbr" & vbTab & "Public" & vbTab & AbbrNo & vbTab & CStr(photoLen) & vbTab & CDataUtility.ConvertHexDataToMimeData(PhotoData)
        Return strData
    End Function

    ''' <summary>
    ''' ユーザ（S/MIME,写真データ以外）の設定項目のパッケージデータを生成します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPackageDataRecord() As String
        ' Builds one tab-separated value row for every column except certificate and photo data,
        ' which are exported by the two record methods above.
        Dim mystr As New StringBuilder
        Dim pathList() As String = { _
        "AbbrNo" _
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
        ' Exporting sets this entry's AddressKind to "Public" while the columns are read.
        ' The AddressKind column therefore always reads "Public", and the entry's own value is
        ' put back after the columns are read.
        Dim savedAddressKind As String = Me.AddressKind
        Me.AddressKind = "Public"
        ' Each path is a dotted chain of property names starting at this object, resolved by
        ' CDataUtility.GetValueByPath; values are appended in list order to line up with
        ' GetPackageHeader.
        For i As Integer = 0 To pathList.Length - 1
            Dim path As String = pathList(i)
            mystr.Append(CDataUtility.GetValueByPath(Me, path))
            ' The tab goes after every value but the last, so the row has exactly 61 separators
            ' for its 62 values, like the header.
            If Not i = pathList.Length - 1 Then
                mystr.Append(vbTab)
            End If
        Next
        Me.AddressKind = savedAddressKind

        Return mystr.ToString
    End Function

    ''' <summary>
    ''' データクラスのプロパティを初期化します。
    ''' </summary>
    ''' <param name="_DoInit">
    ''' True  : 削除を行なう
    ''' False : 削除を行なわない
    ''' </param>
    ''' <remarks></remarks>
    Public Sub SetDefault(ByVal _DoInit As Boolean)
        ' True also clears the address number and resets EditFlag to NotRegistered; False keeps
        ' the entry's number and edit state and resets only its contents.
        If _DoInit Then
            myAbbrNo = ""
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
        End If
        myName = ""
        myFurigana = String.Empty
        myLanguage = Language_Other
        mySearchKey = Language_Other
        myWellUse = CStr(False)
        myEnableCommunicationSetting = ""
        ' The nested configurations are reset in place through their own SetDefault, so the
        ' existing instances are kept and not replaced.
        mySendConfiguration.SetDefault()
        myFaxConfiguration.SetDefault()
        myReferLicence.SetDefault()
        myAddressKind = "Public"
        ' Goes through the OldAbbrNo property, unlike the lines above that write fields directly;
        ' the IsLinkedToTsi and IsLinkedToForward flags are not reset.
        OldAbbrNo = ""
    End Sub

    ''' <summary>
    ''' 編集前のアドレスNo
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property OldAbbrNo() As String
        Get
            Return myOldAbbrNo
        End Get
        Set(ByVal value As String)
            myOldAbbrNo = value
        End Set
    End Property

    ''' <summary>
    ''' 表示用アドレスNo
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property DispAbbrNo() As String
        Get
            ' Only numeric numbers are zero-padded to four characters: "12" gives "0012", "12345"
            ' stays "12345", and "A1" gives an empty string. The literal 4 matches LENGTH_NUMBER.
            If IsNumeric(myAbbrNo) Then
                Return myAbbrNo.PadLeft(4, "0"c)
            Else
                Return ""
            End If

        End Get
    End Property

    ''' <summary>
    ''' よく使う宛先に登録されているか調べます。
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsWellUse() As Boolean
        Get
            ' An empty or Nothing WellUse counts as not registered as a frequently used address.
            If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text; any other text
                ' raises an InvalidCastException.
                Return CBool(myWellUse)
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Stores "True" or "False", the form that the WellUse property and the package export
            ' carry.
            myWellUse = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' デバイスに登録されているか調べます。
    ''' </summary>
    ''' <returns>判定結果
    ''' <para>True  : 登録済み</para>
    ''' <para>False : 未登録</para>
    ''' </returns>
    ''' <remarks></remarks>
    Public Function IsEntry() As Boolean
        ' Registered, Appended and Modified count as present on the device; Deleted does not,
        ' though IsEdited treats it as an edit.
        Select Case myEditFlag
            Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                Return True
        End Select
        'それ以外は登録されていない
        Return False
    End Function

    ''' <summary>
    ''' 編集対象かどうかを調べます。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean

        ' Registered entries are excluded, so an unchanged entry that exists on the device is not
        ' edited; Deleted is included because a deletion still has to be sent.
        If myEditFlag = Common.CEnumDefine.EEditFlag.Modified _
                OrElse myEditFlag = Common.CEnumDefine.EEditFlag.Appended _
                OrElse myEditFlag = Common.CEnumDefine.EEditFlag.Deleted Then

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 登録時エラー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean

        ' Both registration error states count; they are the other half of IsExist.
        Select Case myEditFlag
            Case EEditFlag.OnError _
            , EEditFlag.OnErrorDuplicate
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' データが存在するか調べます。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsExist() As Boolean

        ' An entry counts as existing when it is on the device or failed to register; Or evaluates
        ' both calls, which have no side effects.
        Dim result As Boolean = IsEntry() Or IsError()

        Return result
    End Function

    ''' <summary>
    ''' 単アドレスの[送信設定]の[送信機能]がボックス宛先かどうかを返します.
    ''' </summary>
    ''' <returns>判定結果</returns>
    ''' <remarks></remarks>
    Public Function IsSendModeTypeBox() As Boolean
        ' All three box variants (Box, BoxBody and BoxFiery) count as a box address.
        Select Case WhatIsMySendMode()
            Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' 単アドレスの[送信設定]の[送信機能]で設定された、デバイス上での設定区分を返します.
    ''' </summary>
    ''' <returns>デバイス上での設定区分</returns>
    ''' <remarks></remarks>
    Public Function WhatIsMySendMode() As SendModeType
        Dim return_value As SendModeType

        ' Matching is exact and case-sensitive. A Nothing SendMode equals "" in a Visual Basic
        ' string Select and maps to NotRegistered, which is a different value from "None". Text
        ' matching no case leaves return_value at the enum's zero value.
        Select Case mySendConfiguration.AddressInfo.SendMode
            Case "Email"
                return_value = SendModeType.Email
            Case "Ftp"
                return_value = SendModeType.Ftp
            Case "Smb"
                return_value = SendModeType.Smb
            Case "Fax"
                return_value = SendModeType.Fax
            Case "Box"
                return_value = SendModeType.Box
            Case "Ifax"
                return_value = SendModeType.Ifax
            Case "Abbr"
                return_value = SendModeType.Abbr
            Case "GroupAbbr"
                return_value = SendModeType.GroupAbbr
            Case "UniversalSend"
                return_value = SendModeType.UniversalSend
            Case "None"
                return_value = SendModeType.None
            Case ""
                return_value = SendModeType.NotRegistered
            Case "BoxBody"
                return_value = SendModeType.BoxBody
            Case "BoxFiery"
                return_value = SendModeType.BoxFiery
            Case "SipFax"
                return_value = SendModeType.SipFax
            Case "IPAddressFax"
                return_value = SendModeType.IPAddressFax
            Case "WebDav"
                return_value = SendModeType.WebDav
        End Select

        Return return_value
    End Function

    ''' <summary>
    ''' 単アドレスの[送信設定]の[使用機能]で設定された、デバイス上での設定区分を返します.
    ''' </summary>
    ''' <returns>デバイス上での設定区分</returns>
    ''' <remarks></remarks>
    Public Function WhatIsMySendGroup() As SendGroupType
        Dim return_value As SendGroupType

        ' Only "Scan" and "Fax" are told apart; an empty string or any other value gives
        ' DoNotCare.
        Select Case mySendConfiguration.SendGroup
            Case "Scan"
                return_value = SendGroupType.Scan
            Case "Fax"
                return_value = SendGroupType.Fax
            Case Else
                return_value = SendGroupType.DoNotCare
        End Select

        Return return_value
    End Function

    ''' <summary>
    ''' True only when SendGroup is exactly "Scan".
    ''' </summary>
    Public Function IsSendGroupScan() As Boolean
        If WhatIsMySendGroup() = SendGroupType.Scan Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' True only when SendGroup is exactly "Fax"; a DoNotCare group returns False here and in
    ''' IsSendGroupScan.
    ''' </summary>
    Public Function IsSendGroupFax() As Boolean
        If WhatIsMySendGroup() = SendGroupType.Fax Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 単アドレスの[送信設定]の[対象装置]で設定された、デバイス上での設定区分を返します.
    ''' </summary>
    ''' <returns>デバイス上での設定区分</returns>
    ''' <remarks></remarks>
    Public Function WhatIsMyTargetModel() As TargetModelType
        Dim return_value As TargetModelType

        ' Only "Monochrome" and "Color" are matched; any other model text returns the enum's zero
        ' value.
        Select Case myFaxConfiguration.NetworkFaxMode.Model
            Case "Monochrome"
                return_value = TargetModelType.Monochrome
            Case "Color"
                return_value = TargetModelType.Color
        End Select

        Return return_value
    End Function

    ''' <summary>アドレス種別</summary>
    ''' <remarks></remarks>
    Public Property AddressKind() As String
        Get
            ' Exported with "Public" in its place by GetPackageDataRecord, and compared by Equals.
            Return Me.myAddressKind
        End Get
        Set(ByVal value As String)
            Me.myAddressKind = value
        End Set
    End Property

#Region "フラグ"
    ''' <summary>
    ''' Both flags are XML-ignored and are not copied, compared or reset, so they live only on the
    ''' instance where they are set.
    ''' </summary>
    Private m_IsLinkedToTsi As Boolean
    Private m_IsLinkedToForward As Boolean

    ''' <summary>TSI登録あり判定</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsLinkedToTsi() As Boolean
        Get
            Return m_IsLinkedToTsi
        End Get
        Set(ByVal value As Boolean)
            m_IsLinkedToTsi = value
        End Set
    End Property
    ''' <summary>転送あり判定</summary>
    ''' <remarks></remarks>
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


End Class
End Namespace
