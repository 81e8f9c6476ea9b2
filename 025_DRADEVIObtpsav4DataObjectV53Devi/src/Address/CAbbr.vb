' Models one abbreviated-number destination: its number, names, language, search key and
' frequently-used flag, plus nested send, fax and refer-licence settings and an in-memory edit
' state. The class is serialized as the XML element Abbr. The constructor and SetDefault build a
' fully populated default record, and Copy and Equals work on that record field by field, passing
' the nested objects to their own Copy and Equals. The EditFlag value drives IsEntry, IsEdited,
' IsError and IsExist. The shared name list and GetPackageDataRecord produce a tab-separated
' header and data row in the same column order, while the S/MIME and photo methods produce
' separate header and row pairs. The WhatIs methods map the stored text codes to enums.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine

Namespace Address

    ''' <summary>略号発信先クラス。（「Address/Abbr」タグ）</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Abbr")> _
    Public Class CAbbr

        ''' <summary>発信先略号No。（「Address/AbbrNo」タグ）</summary>
        Dim myAbbrNo As String

        ''' <summary>発信先表示名。（「Address/Name」タグ）</summary>
        Dim myName As String

        ''' <summary>発信先表示名フリガナ。（「Address/Name」タグ）</summary>
        Dim myFurigana As String

        ''' <summary>使用言語。（「Address/Language」タグ）</summary>
        Dim myLanguage As String

        ''' <summary>略号登録している発信先情報の他言語。</summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"

        ''' <summary>略号登録している発信先情報の他言語。</summary>
        Public Const Language_Other As String = "Other"


        ''' <summary>検索キー。（「Address/SearchKey」タグ）</summary>
        Dim mySearchKey As String

        ''' <summary>よく使う宛先フラグ。（「Address/WellUse」タグ）</summary>
        Dim myWellUse As String

        ''' <summary>通信設定している宛先種別。（「Address/EnableCommunicationSetting」タグ）</summary>
        Dim myEnableCommunicationSetting As String

        ''' <summary>送信設定の情報。（「Address/SendConfiguration」タグ）</summary>
        Dim mySendConfiguration As CSendConfiguration

        ''' <summary>通信設定の情報。（「Address/FaxConfiguration」タグ）</summary>
        Dim myFaxConfiguration As CFaxConfiguration

        ''' <summary>（内部処理用）　処理種別（未登録/変更/追加/削除）</summary>
        Dim myEditFlag As EEditFlag

        ''' <summary>
        ''' Refer-licence settings for this destination. New creates the object, SetDefault resets
        ''' it in place, Copy deep-copies it and Equals compares it.
        ''' </summary>
        Dim myReferLicence As CReferLicence

        ''' <summary>
        ''' Address kind text. It starts as "Public", and GetPackageDataRecord writes "Public" back
        ''' into it before it builds a row.
        ''' </summary>
        Dim myAddressKind As String

        ''' <summary>
        ''' Number the entry had before it was renumbered, exposed through OldAbbrNo. It is kept out
        ''' of XML, Copy and Equals, and SetDefault clears it.
        ''' </summary>
        Dim myOldAbbrNo As String

        ''' <summary>発信先略号No。</summary>
        Public Property AbbrNo() As String
            Get
                ' Raw number as stored. DispAbbrNo gives the zero-padded form when the value is
                ' numeric.
                AbbrNo = myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property

        ''' <summary>発信先表示名。</summary>
        Public Property Name() As String
            Get
                Name = myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>発信先表示名フリガナ。</summary>
        Public Property Furigana() As String
            Get
                Furigana = myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property

        ''' <summary>使用言語。</summary>
        Public Property Language() As String
            Get
                ' Free text. New and SetDefault set it to Language_Other, and Language_Zh_Cn is
                ' the only other named value.
                Language = myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>検索キー。</summary>
        Public Property SearchKey() As String
            Get
                SearchKey = mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property

        ''' <summary>よく使う宛先フラグ。</summary>
        Public Property WellUse() As String
            Get
                ' Kept as text so that XML carries it exactly as written. IsWellUse converts it to
                ' and from Boolean, and Equals compares it without regard to case.
                WellUse = myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property

        ''' <summary>通信設定している宛先種別。</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                EnableCommunicationSetting = myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>送信設定の情報。</summary>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                ' GetKeyString, the package records and WhatIsMySendMode all read
                ' SendConfiguration.AddressInfo without a null check, so this must never be set to
                ' Nothing.
                SendConfiguration = mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>通信設定の情報。</summary>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                ' WhatIsMyTargetModel, Equals and Copy dereference this object directly, so it
                ' must stay non-Nothing.
                FaxConfiguration = myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        ''' <summary>参照許可の情報。</summary>
        Public Property ReferLicence() As CReferLicence
            Get
                ' Copy and Equals call members on this object, so assigning Nothing makes them
                ' throw.
                ReferLicence = myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' Newインスタンス　プロパティ初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Every string starts non-Nothing and every nested object is created here, because
            ' Copy, Equals, GetKeyString and the package records call members on them without null
            ' checks.
            myAbbrNo = ""
            myName = ""
            myFurigana = String.Empty
            myLanguage = Language_Other
            mySearchKey = ""
            ' CStr(False) stores the text "False", which IsWellUse reads back as False.
            myWellUse = CStr(False)
            myEnableCommunicationSetting = ""
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            'XMLには存在しない（内部処理用）
            myEditFlag = EEditFlag.NotRegistered
            myReferLicence = New CReferLicence
            ' AddressKind starts as "Public", the same value that the package-record methods
            ' write.
            myAddressKind = "Public"
            myOldAbbrNo = ""
        End Sub

        ''' <summary>
        ''' サブインスタンスのコピーを生成
        ''' </summary>
        ''' <returns>生成されたコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAbbr
            ' The copy starts from a fresh constructor-built instance, so any field not assigned
            ' below keeps its default value. OldAbbrNo stays empty, and IsLinkedToTsi and
            ' IsLinkedToForward stay False.
            Dim buf As New CAbbr
            With buf
                .AbbrNo = Me.AbbrNo
                ' EditFlag is carried over, so a copy of a Deleted or Appended entry keeps that
                ' state. Equals ignores this field.
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .Furigana = Me.Furigana
                .Language = Me.Language
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' Each nested settings object gets its own Copy call instead of sharing the same
                ' reference with the source.
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
                .AddressKind = Me.AddressKind
            End With
            Copy = buf
        End Function

        ''' <summary>
        ''' サブインスタンスの比較
        ''' </summary>
        ''' <param name="objInfo">比較するインスタンス</param>
        ''' <returns>True:一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            Dim cmp As CAbbr

            ' objInfo must not be Nothing, because every check below dereferences cmp. This
            ' instance's own strings must also be non-Nothing, since Equals is called on them.
            cmp = objInfo

            ' Fields are checked in a fixed order, and the first mismatch returns False.
            ' String.Equals is ordinal and case-sensitive, so "Abc" and "abc" differ here.
            If Not Me.AbbrNo.Equals(cmp.AbbrNo) Then
                Return False
            End If
            If Not Me.Name.Equals(cmp.Name) Then
                Return False
            End If
            If Not Me.Furigana.Equals(cmp.Furigana) Then
                Return False
            End If
            If Not Me.Language.Equals(cmp.Language) Then
                Return False
            End If
            If Not Me.SearchKey.Equals(cmp.SearchKey) Then
                Return False
            End If
            ' Both sides are upper-cased, so "True" and "TRUE" match. "False" and "" still differ,
            ' even though IsWellUse reads both as False.
            If Not Me.WellUse.ToUpper.Equals(cmp.WellUse.ToUpper) Then
                Return False
            End If
            If Not Me.EnableCommunicationSetting.Equals(cmp.EnableCommunicationSetting) Then
                Return False
            End If
            ' Nested objects are judged by their own Equals, so what counts as a difference inside
            ' them is decided there.
            If Not Me.SendConfiguration.Equals(cmp.SendConfiguration) Then
                Return False
            End If
            If Not Me.FaxConfiguration.Equals(cmp.FaxConfiguration) Then
                Return False
            End If
            If Not Me.ReferLicence.Equals(cmp.ReferLicence) Then
                Return False
            End If
            If Not Me.AddressKind.Equals(cmp.AddressKind) Then
                Return False
            End If

            ' Reached only when all eleven compared fields match. EditFlag, OldAbbrNo and the link
            ' flags play no part, so two entries that differ only in edit state compare equal.
            Return True
        End Function

        ''' <summary>
        ''' キー画面に登録されている発信先の1つの行のデータ：
        ''' 表示名/検索キー/よく使う宛先/アドレス
        ''' </summary>
        ''' <returns>キー画面行データ</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Builds four CRLF-separated parts. For example, Name "Sales", SearchKey "S" and
            ' WellUse "False" give "Sales", CRLF, "S", CRLF, "False", CRLF, and then the address
            ' part.
            Dim myStr As New System.Text.StringBuilder

            myStr.Append(Me.Name)
            myStr.Append(vbCrLf)
            myStr.Append(Me.SearchKey)
            myStr.Append(vbCrLf)
            myStr.Append(Me.WellUse)
            myStr.Append(vbCrLf)
            ' The address part is appended exactly as its own GetKeyString returns it. No
            ' separator follows it.
            myStr.Append(Me.SendConfiguration.AddressInfo.GetKeyString)

            Return myStr.ToString
        End Function


        ''' <summary>
        ''' Shared column names for the package list header. The shared constructor fills the list
        ''' once, before any use of the class.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        ''' <summary>略番の最大長さ。</summary>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' Parseする要素一覧　初期化
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' Names are added in the same column order as elementList in GetPackageDataRecord, and
            ' both lists hold 62 entries. A name added here needs a matching path at the same
            ' position there, or the header and the rows fall out of step.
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

            'Add for jpeg
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            'Add for jpeg
            m_PackageDataName.Add("Furigana")
            m_PackageDataName.Add("Language")

        End Sub

        ''' <summary>
        ''' 発信先略号一覧画面に表示されるList_view の項目名
        ''' </summary>
        ''' <returns>項目名</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim ret As New System.Text.StringBuilder

            ' Runs from 0 to Count - 2, appending each name with a trailing tab. With 62 names
            ' this loop writes the first 61.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                ret.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            ' The last name is appended without a tab, so 62 names give 61 separators. The list is
            ' never empty here because the shared constructor has already filled it.
            ret.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return ret.ToString
        End Function

        ''' <summary>
        ''' 発信先略号一覧情報（S/MIME）を表す文字列のタイトル
        ''' </summary>
        ''' <returns>タイトル</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four columns, in the same order as the fields written by GetSmimePackageDataRecord.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        ''' <summary>
        ''' 発信先略号一覧情報（写真）を表す文字列のタイトル
        ''' </summary>
        ''' <returns>タイトル</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPhotoPackageHeader() As String
            ' Five columns, in the same order as the fields written by GetPhotoPackageDataRecord,
            ' including the fixed "Public" kind.
            Return "AddressType" & vbTab & "AddressKind" & vbTab & "AddressNo" & vbTab & "PhotoSize" & vbTab & "PhotoData"
        End Function

        ''' <summary>
        ''' 発信先略号一覧情報（S/MIME）を表す文字列のタイトル
        ''' </summary>
        ''' <returns>タイトル</returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord() As String
            ' Size stays 0 when there is no certificate.
            Dim certSize As Integer = 0
            Dim certData As String = SendConfiguration.AddressInfo.CertificationData

            If SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' The data is a hex string with two characters per byte, so "0A1B2C" gives 3. CInt
                ' rounds half to even, so an odd length of 5 gives 2.
                certSize = CInt(certData.Length / 2)
            End If

            ' Row layout: the literal "Abbr", the number, the byte count, then the hex data as
            ' converted by CDataUtility.ConvertHexDataToMimeData. The number goes out raw, not in
            ' its DispAbbrNo form.
            Return "Abbr" & vbTab & Me.AbbrNo & vbTab & certSize & vbTab & DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(certData)
        End Function

        ''' <summary>
        ''' 発信先略号一覧情報（写真）を表す文字列のタイトル
        ''' </summary>
        ''' <returns>タイトル</returns>
        ''' <remarks></remarks>
        Public Function GetPhotoPackageDataRecord() As String
            ' Size stays 0 when there is no photo.
            Dim photoSize As Integer = 0
            Dim photoData As String = SendConfiguration.AddressInfo.PhotoData

            If SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then
                ' The photo is also hex, two characters per byte, so 8 characters give 4.
                photoSize = CInt(photoData.Length / 2)
            End If

            ' The kind column is the literal "Public" and does not read the AddressKind property.
            Return "Abbr" & vbTab & "Public" & vbTab & Me.AbbrNo & vbTab & photoSize & vbTab & DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(photoData)
        End Function

        ''' <summary>
        ''' 発信先略号一覧情報を表す文字列
        ''' </summary>
        ''' <returns>発信先略号一覧情報</returns>
        ''' <remarks>発信先略号一覧表示領域に表示される文字列</remarks>
        Public Function GetPackageDataRecord() As String
            Dim ret As New System.Text.StringBuilder
            ' Dotted property paths relative to this instance, one for each header name in
            ' m_PackageDataName and in the same order.
            Dim elementList() As String = _
                    {"AbbrNo", _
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
                     "Furigana", "Language"}

            Dim tmp As String
            ' The instance itself is changed here: AddressKind is set to "Public" before the row
            ' is read. The AddressKind column therefore always shows "Public", and the property
            ' keeps that value after the call.
            AddressKind = "Public"

            For i As Integer = 0 To elementList.Length - 1
                tmp = elementList(i)
                ' Each path is passed with Me to CDataUtility.GetValueByPath, and the result is
                ' appended as text.
                ret.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, tmp))
                ' A tab follows every value except the last, so 62 values give 61 tabs, the same
                ' as the header.
                If i <> elementList.Length - 1 Then
                    ret.Append(vbTab)
                End If
            Next

            Return ret.ToString


        End Function

        ''' <summary>
        ''' インスタンスのプロパティを初期化します。
        ''' </summary>
        ''' <param name="_DoInit">処理登録の初期化（True:行う）</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the number and edit state survive, so the entry keeps its
            ' identity and processing state while its content is blanked.
            If _DoInit Then
                Me.myAbbrNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            Me.mySearchKey = Language_Other
            Me.myWellUse = CStr(False)
            Me.myEnableCommunicationSetting = ""
            ' Nested objects are reset in place rather than replaced, so any code holding
            ' references to them sees the reset values.
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myReferLicence.SetDefault()
            Me.myAddressKind = "Public"
            ' Clears the previous number through the property setter, which has the same effect as
            ' writing the field directly.
            Me.OldAbbrNo = ""
        End Sub


        ''' <summary>処理情報（未登録・変更・追加・削除）を保持。（DBには書き込みされない）。</summary>
        Public Property EditFlag() As EEditFlag
            Get
                EditFlag = myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>変更前の略号:内部処理用。</summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property OldAbbrNo() As String
            Get
                OldAbbrNo = myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 発信先略号情報をXMLに書き出す際、AbbrNoを右詰めにした文字列を返します。
        ''' このプロパティ値にセットする事はありません。（内部処理用）
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> Public ReadOnly Property DispAbbrNo() As String
            Get
                ' A numeric value is left-padded with zeros to LENGTH_NUMBER characters, so "7"
                ' becomes "0007". A longer value such as "12345" stays as it is because PadLeft
                ' never truncates. Non-numeric or empty text gives "".
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(CInt(LENGTH_NUMBER), CChar("0"))
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>ユーザー使用状態:内部処理用。</summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsWellUse() As Boolean
            Get
                ' Nothing and "" both read as False, so a record whose flag was never filled in
                ' counts as not frequently used.
                If (myWellUse Is Nothing) OrElse ("".Equals(myWellUse)) Then
                    Return False
                Else
                    ' CBool accepts "True" or "False" in any case, and numeric text where non-zero
                    ' means True. Any other text raises InvalidCastException.
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", which both the getter and Equals accept.
                myWellUse = CStr(Value)
            End Set
        End Property

        ''' <summary>処理状態が登録済かそうでないかを返します</summary>
        ''' <returns>登録対象（True）・含まない（False）</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' True for Modified, Appended and Registered. NotRegistered, Deleted and the error
            ' states give False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    IsEntry = True
                    Exit Function
                Case Else
                    IsEntry = False
                    Exit Function
            End Select
        End Function

        ''' <summary>変更フラグの確認を行います</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, Deleted counts here and Registered does not, so an unchanged
            ' registered entry is not edited. An Appended or Modified entry is both an entry and
            ' edited.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    IsEdited = True
                    Exit Function
                Case Else
                    IsEdited = False
                    Exit Function
            End Select
        End Function

        ''' <summary>処理状態がエラー原因となっている要素なのかを返します</summary>
        ''' <returns>対象（True)/対象でない（False）</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True only for OnError and OnErrorDuplicate, the states that mark an entry as the
            ' cause of an error.
            Select Case myEditFlag
                '内容が重複している場合
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        Public Function IsExist() As Boolean
            Dim ret As Boolean = False
            ' Or is not short-circuiting, so both checks always run. The result is True for
            ' Modified, Appended, Registered, OnError and OnErrorDuplicate.
            ret = IsEntry() Or IsError()
            Return ret
        End Function

        Public Function IsSendModeTypeBox() As Boolean
            ' Box, BoxBody and BoxFiery all count as box destinations, and every other mode gives
            ' False.
            Select Case Me.WhatIsMySendMode
                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' この発信先の宛先種別を返します。
        ''' </summary>
        ''' <returns>宛先種別</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As SendModeType

            ' Matching is exact and case-sensitive. A Nothing SendMode equals "" under VB string
            ' comparison and so returns NotRegistered. Text that matches no case, such as "email",
            ' reaches End Function and returns the enum's zero value.
            Select Case Me.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return SendModeType.Email
                Case "Ftp"
                    Return SendModeType.Ftp
                Case "Smb"
                    Return SendModeType.Smb
                Case "Fax"
                    Return SendModeType.Fax
                Case "Box"
                    Return SendModeType.Box
                Case "Ifax"
                    Return SendModeType.Ifax
                Case "Abbr"
                    Return SendModeType.Abbr
                Case "GroupAbbr"
                    Return SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return SendModeType.UniversalSend
                Case "None"
                    Return SendModeType.None
                Case ""
                    Return SendModeType.NotRegistered
                Case "BoxBody"
                    Return SendModeType.BoxBody
                Case "BoxFiery"
                    Return SendModeType.BoxFiery
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select
        End Function

        ''' <summary>
        ''' この発信先の送信機能区分を返します。
        ''' </summary>
        ''' <returns>送信機能区分</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As SendGroupType

            ' Only exact "Scan" and "Fax" are recognized. Nothing, empty or any other text gives
            ' DoNotCare.
            Select Case Me.SendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    'XMLで使用するのは「Scan| Fax」のみのため、ConstCode.SENDGROUP_DOCARE は定義せず
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' この発信先が通信設定用かを、送信機能区分が通信設定（Fax）かで判断します。
        ''' </summary>
        ''' <returns>通信設定用（True）・送信機能区分用（False）</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean
            ''IsAddressFax()から、必要に応じて呼び出し
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then
                ' Reached only when the send group is exactly "Scan". Fax and DoNotCare both fall
                ' through to False.
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' この発信先が通信設定用かを、送信機能区分が通信設定（Fax）かで判断します。
        ''' </summary>
        ''' <returns>通信設定用（True）・送信機能区分用（False）</returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean
            ''IsAddressFax()から、必要に応じて呼び出し
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then
                ' Reached only when the send group is exactly "Fax". Scan and DoNotCare both fall
                ' through to False.
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 通信設定：対象機種を返します。
        ''' </summary>
        ''' <returns>対象機種</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType

            ' Only "Monochrome" and "Color" are mapped. Any other model text falls through to End
            ' Function and returns the enum's zero value.
            Select Case Me.FaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function

        Public Property AddressKind() As String
            Get
                AddressKind = myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Link flags kept only in memory: they are excluded from XML, not carried by Copy, not
        ''' compared by Equals, and False until set.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean = False
        Private m_IsLinkedToForward As Boolean = False

        ''' <summary>
        ''' データベース登録用。TSI宛先使用中かどうかを格納する。
        ''' </summary>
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

        ''' <summary>
        ''' データベース登録用。転送先使用中かどうかを格納する。
        ''' </summary>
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

    End Class

End Namespace
