' Holds one address entry identified by a short number and turns it into tab-separated package
' text: a header row plus one data row per entry, with separate header and row pairs for
' certificate data and photo data. Scalar settings are plain strings, while the send, fax and
' reference-licence settings live in nested objects that Copy, Equals and SetDefault each hand off
' to. GetPackageHeader takes its column names from a shared list filled once in the shared
' constructor, and GetPackageDataRecord reads values through a parallel list of property paths, so
' the two lists must keep the same order and length. EditFlag and OldAbbrNo carry the entry's
' database state, and the Is and WhatIs helpers turn that state and the send settings into enum
' values.
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace Address
    ''' <summary>
    '''     短縮
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType("Abbr")> _
    Public Class CAbbr

#Region "パブリック定数定義"
        ''' <summary>短縮番号の桁数</summary>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Language starts as Language_Other and SetDefault restores it, but nothing in this class
        ''' checks that Language holds one of these two constants; the setter accepts any string.
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"

#End Region

#Region "パブリックプロパティ定義"

        ''' <summary>
        ''' The number is kept as text: DispAbbrNo zero-pads it only when it is numeric, and it
        ''' fills the first column of the main, certificate and photo package rows.
        ''' </summary>
        Private myAbbrNo As String = ""
        ''' <summary>短縮番号</summary>
        Public Property AbbrNo() As String
            Get
                Return (myAbbrNo)
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property
        Private myName As String = ""
        ''' <summary>短縮名称</summary>
        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
        Private myFurigana As String = String.Empty
        ''' <summary>短縮名称のフリガナ</summary>
        Public Property Furigana() As String
            Get
                Return (myFurigana)
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property
        ''' <summary>
        ''' Copy and Equals handle this as a plain string, so "Zh_Cn" and "zh_cn" count as different
        ''' languages.
        ''' </summary>
        Private myLanguage As String = Language_Other
        ''' <summary>言語(現状 ZhCn と Other)</summary>
        Public Property Language() As String
            Get
                Return (myLanguage)
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
        Private mySearchKey As String = ""
        ''' <summary>検索キー</summary>
        Public Property SearchKey() As String
            Get
                Return (mySearchKey)
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as text so it serializes as a plain string; CStr(False) gives "False", which
        ''' IsWellUse turns back into a Boolean with CBool.
        ''' </summary>
        Private myWellUse As String = CStr(False)
        ''' <summary>よく使う短縮に登録</summary>
        Public Property WellUse() As String
            Get
                Return (myWellUse)
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property
        ''' <summary>
        ''' Copied by Copy and compared by Equals, but it has no column in the package header or
        ''' data record.
        ''' </summary>
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>通信機能の使用設定（Black,Full,）</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return (myEnableCommunicationSetting)
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Starts with an instance so that Copy, Equals, SetDefault and the package methods can
        ''' reach into it on a new entry; all of them need this area to be non-Nothing.
        ''' </summary>
        Private mySendConfiguration As New Parameter.CSendConfiguration
        ''' <summary>送信機能エリア</summary>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return (mySendConfiguration)
            End Get
            Set(ByVal value As Parameter.CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property
        ''' <summary>
        ''' Feeds the fax and Internet-fax columns of the package record and is the source for
        ''' WhatIsMyTargetModel.
        ''' </summary>
        Private myFaxConfiguration As New Parameter.CFaxConfiguration
        ''' <summary>ファックス機能エリア</summary>
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return (myFaxConfiguration)
            End Get
            Set(ByVal value As Parameter.CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property
        ''' <summary>レコードフラグ(短縮番号はキーなのでDB更新時のみ使用)</summary>
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' IsEntry, IsEdited and IsError read this flag; SetDefault(False) leaves it as it is, so
        ''' resetting an existing record keeps its database state.
        ''' </summary>
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return (myEditFlag)
            End Get
            Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' Like the send and fax areas, Copy takes a copy of it through its own Copy method and
        ''' SetDefault resets it in place.
        ''' </summary>
        Private myReferLicence As New Parameter.CReferLicence
        ''' <summary>参照ライセンス設定エリア</summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return (myReferLicence)
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property

#End Region

#Region "パブリックメソッド定義"
        ''' <summary>
        '''     クラス初期システムデフォルトを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        '''     オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbr
            ' The new entry starts from its field defaults, and then each serialized value is
            ' assigned. The three nested areas come from their own Copy methods instead of sharing
            ' this entry's references. OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are not
            ' assigned, so the copy holds "" and False for them.
            Dim objAbbr As New CAbbr
            With objAbbr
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
            Return (objAbbr)
        End Function

        ''' <summary>
        '''     指定されたオブジェクトが等しいかどうか判断する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>
        '''     <para>True=等しい</para>
        '''     <para>False=等しくない</para>
        ''' </returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As Device.Address.CAbbr) As Boolean
            ' Compares fields in a fixed order and returns False at the first difference.
            ' EditFlag, OldAbbrNo and the two link flags are not compared, so an entry and its
            ' copy in a different edit state still count as equal. objInfo must not be Nothing,
            ' and each string on Me must be non-Nothing because Equals is called on it.
            With objInfo
                If Not Me.AbbrNo.Equals(.AbbrNo) Then
                    Return (False)
                ElseIf Not Me.Name.Equals(.Name) Then
                    Return (False)
                ElseIf Not Me.Furigana.Equals(.Furigana) Then
                    Return (False)
                ElseIf Not Me.Language.Equals(.Language) Then
                    Return (False)
                ElseIf Not Me.SearchKey.Equals(.SearchKey) Then
                    Return (False)
                ElseIf Not Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) Then
                    Return (False)
                ElseIf Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then
                    Return (False)
                ElseIf Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                    Return (False)
                ElseIf Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                    Return (False)
                ElseIf Not Me.ReferLicence.Equals(.ReferLicence) Then
                    Return (False)
                ElseIf Not Me.AddressKind.Equals(.AddressKind) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
        ''' <summary>
        '''     代表Key情報を生成する
        ''' </summary>
        ''' <returns>代表Key情報</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Joins Name, SearchKey and WellUse with CRLF and then appends the send area's address
            ' key. AbbrNo, Furigana and Language are not part of it, so two entries that differ
            ' only in number get the same key. Example: Name "Sales", SearchKey "s" and WellUse
            ' "False" give "Sales", CRLF, "s", CRLF, "False", CRLF, then the address key.
            Dim sbKeyCode As New Text.StringBuilder
            sbKeyCode.Append(Me.Name)
            sbKeyCode.Append(vbCrLf)
            sbKeyCode.Append(Me.SearchKey)
            sbKeyCode.Append(vbCrLf)
            sbKeyCode.Append(Me.WellUse)
            sbKeyCode.Append(vbCrLf)
            sbKeyCode.Append(Me.SendConfiguration.AddressInfo.GetKeyString)
            Return (sbKeyCode.ToString)
        End Function
        ''' <summary>データパッケージ化するのに使用するデータ名リストを生成</summary>
        Private Shared m_PackageDataName As New Collections.Specialized.StringCollection
        ''' <summary>
        ''' データパッケージ化するのに使用するデータ名リストを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' The shared constructor runs once, before the class is first used. The order of these
            ' Adds is the column order of GetPackageHeader and must line up one-to-one with the
            ' path array in GetPackageDataRecord. Both lists hold 62 entries, so a new column has
            ' to be added at the same position in both.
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
            ' The values in this column come from the AddressKind path, which GetPackageDataRecord
            ' sets to "Public" before it reads.
            m_PackageDataName.Add("AddressKind")
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")
        End Sub

        ''' <summary>
        ''' データパッケージ化するレコードヘッダーを生成する
        ''' </summary>
        ''' <returns>レコードヘッダー</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Appends every name except the last with a tab after it, then the last name alone: 62
            ' names give 61 tabs and no trailing tab. Reading index Count - 1 needs a non-empty
            ' list, which the shared constructor provides.
            Dim sbHeader As New System.Text.StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sbHeader.Append(m_PackageDataName(i) & vbTab)
            Next
            sbHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sbHeader.ToString
        End Function

        ''' <summary>
        ''' SMIMEデータパッケージ化するレコードヘッダーを生成する
        ''' </summary>
        ''' <returns>レコードヘッダー</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' These four columns match, in order, the four values built by
            ' GetSmimePackageDataRecord.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>
        ''' Photoデータパッケージ化するレコードヘッダーを生成する
        ''' </summary>
        ''' <returns>レコードヘッダー</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPhotoPackageHeader() As String
            ' These five columns match GetPhotoPackageDataRecord, with the address kind in the
            ' second column, a column the certificate layout does not have.
            Return "AddressType" & vbTab & _
                   "AddressKind" & vbTab & _
                   "AddressNo" & vbTab & _
                   "PhotoSize" & vbTab & _
                   "PhotoData"
        End Function

        ''' <summary>
        ''' SMIMEデータパッケージ化するデータレコード行を生成する
        ''' </summary>
        ''' <returns>レコード行</returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord() As String
            '証明書データサイズ
            Dim iCertSize As Integer = 0

            ' The certificate is held as a hex string with two characters per byte, so its byte
            ' count is half the string length: 512 hex characters give a CertSize of 256.
            Dim HexData As String = SendConfiguration.AddressInfo.CertificationData
            ' With no certificate set, the size stays 0 and the Nothing value is still passed to
            ' the conversion in the last column.
            If Not SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The / operator yields a Double, which Convert.ToInt32 turns back into an
                ' integer; an even length converts exactly.
                iCertSize = Convert.ToInt32(HexData.Length / 2)
            End If
            ' The type column is always "Abbr", and the number column comes from AbbrNo; the
            ' columns are separated by tabs like the header.
            Return _
                "Abbr" & vbTab & _
                Me.AbbrNo & vbTab & _
                iCertSize & vbTab & _
                CDataUtility.ConvertHexDataToMimeData(HexData)
        End Function

        ''' <summary>
        ''' Photoデータパッケージ化するデータレコード行を生成する
        ''' </summary>
        ''' <returns>レコード行</returns>
        ''' <remarks></remarks>
        Public Function GetPhotoPackageDataRecord() As String
            'Photoデータサイズ
            Dim iPhotoSize As Integer = 0
            ' Same sizing as the certificate row: two hex characters per byte, and 0 when no photo
            ' is stored.
            Dim HexData As String = SendConfiguration.AddressInfo.PhotoData
            If Not SendConfiguration.AddressInfo.PhotoData Is Nothing Then
                iPhotoSize = Convert.ToInt32(HexData.Length / 2)
            End If
            ' The address-kind column is the literal "Public" rather than the AddressKind
            ' property, so this row does not depend on GetPackageDataRecord having run first.
            Return _
                "Abbr" & vbTab & _
                "Public" & vbTab & _
                Me.AbbrNo & vbTab & _
                iPhotoSize & vbTab & _
                CDataUtility.ConvertHexDataToMimeData(HexData)
        End Function

        ''' <summary>
        ''' データパッケージ化するデータレコード行を生成する
        ''' </summary>
        ''' <returns>レコード行</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            Dim sbRecord As New Text.StringBuilder
            ' Each entry is a dotted property chain from this object, read by
            ' CDataUtility.GetValueByPath. The i-th path fills the i-th header column: for
            ' example, the fifth path, "SendConfiguration.AddressInfo.SendMode", lands under the
            ' header "SendMode".
            Dim PackageDataNames As String() = { _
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
                "Language" _
                }
            ' Set before the loop so that the "AddressKind" path reads "Public". This changes the
            ' entry itself, so AddressKind is still "Public" after the call.
            Me.AddressKind = "Public"
            Dim sKey As String
            For i As Integer = 0 To PackageDataNames.Length - 1
                sKey = PackageDataNames(i)
                sbRecord.Append(CDataUtility.GetValueByPath(Me, sKey))
                ' A tab goes between values but not after the last one, as in the header, so a
                ' record splits into as many fields as the header has.
                If (i <> (PackageDataNames.Length - 1)) Then
                    sbRecord.Append(vbTab)
                End If
            Next
            Return sbRecord.ToString
        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        ''' <param name="_DoInit">True=自動採番情報を初期化する</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' _DoInit True clears the number and the edit flag, which gives a blank, unregistered
            ' entry. False keeps both, so an existing record's contents can be reset while its key
            ' and database state stay in place.
            If (_DoInit) Then
                Me.myAbbrNo = ""
                Me.myEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If
            ' The remaining fields get the same values as their initializers, apart from SearchKey
            ' below.
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = Language_Other
            Me.myWellUse = CStr(False)
            Me.myEnableCommunicationSetting = ""
            ' The nested areas are reset in place through their own SetDefault instead of being
            ' replaced, so any reference a caller already holds still points at this entry's
            ' areas.
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myReferLicence.SetDefault()
            Me.myAddressKind = "Public"
            ' OldAbbrNo is cleared whichever way _DoInit is set.
            Me.OldAbbrNo = ""
        End Sub
        ''' <summary>
        '''     初期化メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' This overload always does a full reset, including the number and the edit flag.
            Call SetDefault(True)
        End Sub

#End Region

#Region "パブリックプロパティ(その他)定義"

        ''' <summary>
        ''' Left out of XML serialization and not set by Copy; SetDefault clears it, and nothing in
        ''' this class fills it.
        ''' </summary>
        Private myOldAbbrNo As String = ""
        ''' <summary>
        ''' 短縮番号更新前の短縮番号(登録済の短縮番号を更新するために必要)
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property OldAbbrNo() As String
            Get
                Return (myOldAbbrNo)
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property
        ''' <summary>
        ''' 画面に表示する短縮番号(4桁パディング)
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Only a numeric number is padded to LENGTH_NUMBER digits: "7" becomes "0007" and
                ' "123" becomes "0123". PadLeft never shortens, so "12345" stays "12345". Text
                ' that is not numeric, including "", gives "".
                If (IsNumeric(myAbbrNo)) Then
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
        ''' <summary>
        ''' よく使う短縮に登録するかを返す（True=よく使う短縮に登録する）
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsWellUse() As Boolean
            Get
                ' Nothing and "" are treated as False before CBool sees them, because CBool throws
                ' InvalidCastException on "". Any other text that is not a Boolean, such as "yes",
                ' still reaches CBool.
                If IsNothing(myWellUse) OrElse "".Equals(myWellUse) Then
                    Return False
                End If
                Return CBool(myWellUse)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", so a value set here reads back the same through
                ' the getter and through WellUse.
                myWellUse = CStr(value)
            End Set
        End Property

        Public Function IsEntry() As Boolean
            ' True for flags whose record is or will be in the database: Modified, Appended and
            ' Registered. The Return after the Select is reached only for a flag value that
            ' neither Case lists, and it gives False for such a value.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified,
                    CEnumDefine.EEditFlag.Appended,
                    CEnumDefine.EEditFlag.Registered
                    Return True
                Case CEnumDefine.EEditFlag.Deleted,
                    CEnumDefine.EEditFlag.OnError,
                    CEnumDefine.EEditFlag.OnErrorDuplicate,
                    CEnumDefine.EEditFlag.NotRegistered
                    Return False
            End Select
            Return (myEditFlag = CEnumDefine.EEditFlag.Modified) Or _
                    (myEditFlag = CEnumDefine.EEditFlag.Appended) Or _
                    (myEditFlag = CEnumDefine.EEditFlag.Registered)
        End Function
        Public Function IsEdited() As Boolean
            ' True for flags with a pending change: Modified, Appended and Deleted. A Registered
            ' record counts as not edited. As in IsEntry, the final Return only handles values
            ' that no Case lists.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified,
                    CEnumDefine.EEditFlag.Appended,
                    CEnumDefine.EEditFlag.Deleted
                    Return True
                Case CEnumDefine.EEditFlag.Registered,
                    CEnumDefine.EEditFlag.OnError,
                    CEnumDefine.EEditFlag.OnErrorDuplicate,
                    CEnumDefine.EEditFlag.NotRegistered
                    Return False
            End Select
            Return (myEditFlag = CEnumDefine.EEditFlag.Modified) Or _
                    (myEditFlag = CEnumDefine.EEditFlag.Appended) Or _
                    (myEditFlag = CEnumDefine.EEditFlag.Deleted)
        End Function
        Public Function IsError() As Boolean
            ' True only for OnError and OnErrorDuplicate; every other listed flag gives False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError,
                    CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case CEnumDefine.EEditFlag.Modified,
                    CEnumDefine.EEditFlag.Appended,
                    CEnumDefine.EEditFlag.Registered,
                    CEnumDefine.EEditFlag.Deleted,
                    CEnumDefine.EEditFlag.NotRegistered
                    Return False
            End Select
            Return (myEditFlag = CEnumDefine.EEditFlag.OnError Or _
                    myEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate)
        End Function
        Public Function IsExist() As Boolean
            ' True for Modified, Appended, Registered, OnError and OnErrorDuplicate, and False for
            ' Deleted and NotRegistered.
            Return (IsEntry() Or IsError())
        End Function
        Public Function IsSendModeTypeBox() As Boolean
            ' Groups the three box send modes. It depends on WhatIsMySendMode, so a send-mode
            ' string that method does not list is never counted as a box mode.
            Select Case WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box, _
                    CEnumDefine.SendModeType.BoxFiery, _
                    CEnumDefine.SendModeType.BoxBody
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        '''     送信モードタイプを返す
        ''' </summary>
        ''' <returns>送信モードタイプ</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Exact, case-sensitive match on the send-mode text, where "" maps to NotRegistered,
            ' which is separate from "None". A string not listed here, such as "email", leaves the
            ' Select without a Return, so the function yields the enum's zero value.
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
        '''     送信グループタイプを返す
        ''' </summary>
        ''' <returns>送信グループタイプ</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Only "Scan" and "Fax" are matched exactly; any other value, including "" and
            ' Nothing, maps to DoNotCare.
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
            ' The two wrappers below compare against the result of WhatIsMySendGroup, so a
            ' DoNotCare group makes both of them return False.
            If (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            If (WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        '''     対象機種タイプを返す
        ''' </summary>
        ''' <returns>対象機種タイプ</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Only "Monochrome" and "Color" are mapped. Any other model text leaves the Select
            ' without a Return and yields the enum's zero value.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function

        ''' <summary>アドレス帳区分(連絡先、部課長、短縮等)</summary>
        Private myAddressKind As String = "Public"
        ''' <summary>アドレス帳区分(連絡先、部課長、短縮等)</summary>
        Public Property AddressKind() As String
            Get
                ' Defaults to "Public", and SetDefault and GetPackageDataRecord both set it back
                ' to "Public". Unlike the link flags, it is serialized, copied and compared.
                Return (myAddressKind)
            End Get
            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        ''' <summary>外線電話番号に関連付けされているかを表すフラグ</summary>
        Private m_IsLinkedToTsi As Boolean
        ''' <summary>外線電話番号に関連付けされているかを表すフラグ</summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsLinkedToTsi() As Boolean
            Get
                ' The two link flags are left out of XML serialization, are not set by Copy, not
                ' compared by Equals and not reset by SetDefault, so a new instance starts with
                ' False.
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>転送の転送先に関連付けされているかを表すフラグ</summary>
        Private m_IsLinkedToForward As Boolean
        ''' <summary>転送の転送先に関連付けされているかを表すフラグ</summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsLinkedToForward() As Boolean
            Get
                ' Follows the same rules as IsLinkedToTsi; only a caller's explicit assignment
                ' changes it from False.
                Return m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property

#End Region

    End Class
End Namespace
