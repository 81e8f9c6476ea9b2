' Holds one abbreviated-number address book entry: its number, name, reading, language, search key
' and frequent-use text, plus nested send, fax and reference-licence settings, and is serialized
' to XML under the type name Abbr. Copy and Equals walk the same fields, delegating to each nested
' object's own Copy and Equals, while EditFlag carries the registration state that IsEntry,
' IsEdited, IsError and IsExist interpret. For tab-separated package export, the shared
' constructor builds the header column names once and GetPackageDataRecord resolves a parallel
' list of property paths in the same order, so each value falls under its header; separate header
' and record pairs emit S/MIME certificate and photo rows. The remaining members map the stored
' send mode, send group and fax model strings onto enum values.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace Address
    ''' <summary>
    ''' 短縮クラス
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("Abbr")> _
    Public Class CAbbr
        ''' <summary>短縮番号</summary>
        Private myAbbrNo As String = ""
        ''' <summary>
        ''' Kept as text; DispAbbrNo zero-pads it only when it is numeric, and it is the first
        ''' package column, the second column of the S/MIME record and the third of the photo
        ''' record.
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property

        ''' <summary>名称</summary>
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
        ''' Starts empty and is reset to empty by SetDefault; exported as the next-to-last package
        ''' column but left out of GetKeyString.
        ''' </summary>
        Private myFurigana As String = String.Empty
        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal value As String)
                myFurigana = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the class constant Language_Other, both on construction and after
        ''' SetDefault; exported as the last package column.
        ''' </summary>
        Private myLanguage As String = Language_Other
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property

        ''' <summary>検索キーワード</summary>
        Private mySearchKey As String = ""
        ''' <summary>
        ''' Second line of the key built by GetKeyString, so two entries differing only here get
        ''' different keys.
        ''' </summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        ''' <summary>よく使う定義設定</summary>
        Private myWellUse As String = False
        ''' <summary>
        ''' Although typed String, it is initialised from the Boolean False, which Visual Basic
        ''' converts to the text "False"; IsWellUse parses this text and Equals compares it ignoring
        ''' case.
        ''' </summary>
        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property


        ''' <summary>有効/無効-通信設定</summary>
        Private myEnableCommunicationSetting As String = ""
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>送信機能設定</summary>
        Private mySendConfiguration As New Parameter.CSendConfiguration
        ''' <summary>
        ''' Created eagerly so a new instance already has an object here; GetKeyString, the package
        ''' records and WhatIsMySendMode dereference it without a check, and SetDefault resets it in
        ''' place.
        ''' </summary>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As Parameter.CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        ''' <summary>FAX機能設定</summary>
        Private myFaxConfiguration As New Parameter.CFaxConfiguration
        ''' <summary>
        ''' Created eagerly like SendConfiguration; WhatIsMyTargetModel reads NetworkFaxMode.Model
        ''' from it and SetDefault resets it in place.
        ''' </summary>
        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As Parameter.CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>編集フラグ</summary>
        ''' <value>編集フラグ</value>
        ''' <returns>編集フラグ</returns>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
        ''' <summary>
        ''' Starts as NotRegistered, a state that IsEntry, IsEdited and IsError all report as False;
        ''' Copy carries it over but Equals ignores it.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>参照ライセンス</summary>
        Private myReferLicence As New Parameter.CReferLicence
        ''' <summary>
        ''' Supplies the UseReferLicence, ReferPossibleLevel and ReferGroupNo package columns.
        ''' </summary>
        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
        End Property

        ''' <summary>Copy</summary>
        Public Function Copy() As CAbbr
            ' Builds a fresh instance through the property setters; string fields are assigned
            ' directly, while the three nested settings objects go through their own Copy methods
            ' instead of sharing the references.
            Dim objInfo As New CAbbr()

            With objInfo
                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name
                .Furigana = Furigana
                .Language = Language
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                .SendConfiguration = SendConfiguration.Copy()
                .FaxConfiguration = FaxConfiguration.Copy()
                .ReferLicence = ReferLicence.Copy()
                ' OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are not copied, so the clone
                ' keeps their defaults of empty text and False.
                .AddressKind = AddressKind
            End With

            Return objInfo
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">objInfo</param>
        ''' <remarks>他のオブジェクトと一致するかどうか判定します。</remarks>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' objInfo must not be Nothing, since every check dereferences it; checks stop at the
            ' first mismatch, and EditFlag, OldAbbrNo and the two link flags are never compared,
            ' so entries that differ only in edit state count as equal.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" differ in this
                ' and the other plain text comparisons.
                If AbbrNo.Equals(.AbbrNo) = False Then
                    Return False
                End If

                If Name.Equals(.Name) = False Then
                    Return False
                End If

                If Furigana.Equals(.Furigana) = False Then
                    Return False
                End If

                If Language.Equals(.Language) = False Then
                    Return False
                End If

                If SearchKey.Equals(.SearchKey) = False Then
                    Return False
                End If

                ' Unlike the other text fields, both sides are upper-cased first, so "True",
                ' "TRUE" and "true" all match.
                If WellUse.ToUpper.Equals(.WellUse.ToUpper) = False Then
                    Return False
                End If

                If EnableCommunicationSetting.Equals(.EnableCommunicationSetting) = False Then
                    Return False
                End If

                ' The nested settings are compared by their own Equals methods, whose rules decide
                ' equality of everything under them.
                If SendConfiguration.Equals(.SendConfiguration) = False Then
                    Return False
                End If

                If FaxConfiguration.Equals(.FaxConfiguration) = False Then
                    Return False
                End If

                If ReferLicence.Equals(.ReferLicence) = False Then
                    Return False
                End If

                If AddressKind.Equals(.AddressKind) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' アドレス帳比較キー
        ''' </summary>
        Public Function GetKeyString() As String

            ' Joins Name, SearchKey and WellUse with vbNewLine and appends the address
            ' information's own key; for Name "A", SearchKey "B" and WellUse "True" the text
            ' starts "A", newline, "B", newline, "True", newline.
            Dim result As New System.Text.StringBuilder
            result.Append(Me.Name).Append(vbNewLine)
            result.Append(Me.SearchKey).Append(vbNewLine)
            result.Append(Me.WellUse).Append(vbNewLine)
            ' AbbrNo, Furigana, Language and the fax settings are not part of the key, so entries
            ' at different numbers with the same content produce the same key.
            result.Append(Me.SendConfiguration.AddressInfo.GetKeyString())

            Return result.ToString
        End Function

        ''' <summary>
        ''' Shared by all instances and filled once by the shared constructor before any instance or
        ''' shared member is used; its order is the column order of the package header.
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        Shared Sub New()
            'Packageヘッダー登録
            m_PackageDataName.Add(NameOf(AbbrNo))
            ' NameOf ties these column names to this class's own property names, so renaming the
            ' property renames its column.
            m_PackageDataName.Add(NameOf(Name))
            m_PackageDataName.Add(NameOf(SearchKey))
            m_PackageDataName.Add(NameOf(WellUse))

            ' From here most names are literals for values held in nested objects; each one's
            ' position must match the path at the same index in GetPackageDataRecord, or values
            ' would land under the wrong header.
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
            ' AddressKind sits between the WebDAV columns and ImageType, the same position it has
            ' in GetPackageDataRecord's path list.
            m_PackageDataName.Add(NameOf(AddressKind))
            m_PackageDataName.Add("ImageType")
            m_PackageDataName.Add("IconID")
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add(NameOf(Furigana))
            ' Language is the final column; a new column must be appended here and at the same
            ' index in GetPackageDataRecord.
            m_PackageDataName.Add(NameOf(Language))  'パッケージのカラムにLanguageを追加

        End Sub

        ''' <summary>
        ''' パッケージヘッダーを取得します。
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Const METHOD_NAME As String = "GetPackageHeader"

            ' Appends every name but the last followed by a tab, then the last on its own, so
            ' there is no trailing separator; names A, B and C give "A", tab, "B", tab, "C". This
            ' relies on the list being non-empty, which the shared constructor ensures.
            Dim result As New System.Text.StringBuilder

            'パッケージヘッダー登録
            For i As Integer = 0 To m_PackageDataName.Count - 2
                result.Append(m_PackageDataName.Item(i) & vbTab)
            Next
            result.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return result.ToString

        End Function
        Public Shared Function GetSmimePackageHeader() As String
            ' Column order here matches GetSmimePackageDataRecord: type, number, size in bytes,
            ' then certificate data.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function

        Public Shared Function GetPhotoPackageHeader() As String
            ' Column order matches GetPhotoPackageDataRecord, which has an extra AddressKind
            ' column compared with the S/MIME layout.
            Return "AddressType" & vbTab & "AddressKind" & vbTab & "AddressNo" & vbTab & "PhotoSize" & vbTab & "PhotoData"
        End Function
        ''' <summary>
        ''' First column of both the S/MIME and photo records, naming the entry type.
        ''' </summary>
        Const m_AddressType As String = "Abbr"

        Public Function GetSmimePackageDataRecord() As String
            ' Stays 0 when no certificate data is stored.
            Dim certsize As Integer = 0
            Dim str As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The data is hex text, two characters per byte, so the length is halved; the
                ' division yields a Double and Convert.ToInt32 rounds halves to even, so 4
                ' characters give 2 and 7 give 4.
                certsize = Convert.ToInt32(str.Length / 2)
            End If
            ' For AbbrNo "12" and a 10-character certificate the record is "Abbr", tab, "12", tab,
            ' "5", tab, then the hex converted by ConvertHexDataToMimeData.
            Return m_AddressType & vbTab & Me.AbbrNo & vbTab & certsize & vbTab & CDataUtility.ConvertHexDataToMimeData(str)
        End Function

        Public Function GetPhotoPackageDataRecord() As String
            ' Computed like the certificate size: half the hex length, or 0 with no photo.
            Dim photosize As Integer = 0
            Dim str As String = Me.SendConfiguration.AddressInfo.PhotoData
            If Not Me.SendConfiguration.AddressInfo.PhotoData Is Nothing Then
                photosize = Convert.ToInt32(str.Length / 2)
            End If

            ' The AddressKind column is always the literal Public, whatever the AddressKind
            ' property holds.
            Return m_AddressType & vbTab & "Public" & vbTab & Me.AbbrNo & vbTab & photosize & vbTab & CDataUtility.ConvertHexDataToMimeData(str)
        End Function



        Public Function GetPackageDataRecord() As String
            Const METHOD_NAME As String = "GetPackageDataRecord"

            Dim result As New System.Text.StringBuilder
            Dim dataName As String
            ' Dotted property paths read from this object, listed in the same order as the header
            ' names from the shared constructor; for example, index 4 pairs
            ' SendConfiguration.AddressInfo.SendMode with the SendMode column.
            Dim data() As String = _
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
            ' Overwrites the instance's AddressKind before reading values, so both the exported
            ' row and the object itself carry Public after this call.
            AddressKind = "Public" 'インポート時でもPublicを設定する

            For i As Integer = 0 To data.Length - 1
                dataName = data(i)
                ' GetValueByPath walks each dotted path from Me to the value it names.
                result.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, dataName))
                ' Tabs go between values only, matching the header's separator layout.
                If i <> data.Length - 1 Then
                    result.Append(vbTab)
                End If
            Next

            Return result.ToString

        End Function

        ''' <summary>
        ''' クラスのメンバを初期化します。
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False the number and edit state survive, so an entry can be cleared
            ' while keeping its slot and status; True also resets those two.
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            myName = ""
            'Language, Furigana属性をデフォルト値に設定する
            myFurigana = String.Empty
            myLanguage = Language_Other '多言語対応

            mySearchKey = Language_Other

            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The nested objects are reset through their own SetDefault rather than replaced, so
            ' references held elsewhere still point at them.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            ' AddressKind returns to Public and OldAbbrNo is cleared; IsLinkedToTsi and
            ' IsLinkedToForward are left as they are.
            myAddressKind = "Public"
            OldAbbrNo = ""
        End Sub

        ''' <summary>変更前短縮番号</summary>
        Private myOldAbbrNo As String = ""

        ''' <summary>
        ''' Not serialized to XML, and neither copied by Copy nor compared by Equals.
        ''' </summary>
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
        ''' 画面表示用短縮番号
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' IsNumeric decides whether padding applies; any non-numeric or empty number shows
                ' as empty text.
                If IsNumeric(myAbbrNo) = True Then
                    ' PadLeft to LENGTH_NUMBER widens but never truncates: "7" becomes "0007" and
                    ' "12345" stays "12345".
                    Return myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
        ''' <summary>
        ''' 行番号長さ
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Empty or Nothing text reads as False rather than being passed to CBool.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    ' CBool accepts "True" or "False" in any case and numeric text, where 0 is
                    ' False and other numbers True; other text throws InvalidCastException.
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores CStr of the Boolean, which is "True" or "False", so values written here
                ' round-trip through the getter.
                myWellUse = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 登録データの有無を判定します。
        ''' </summary>
        ''' <returns>True:あり, False:なし</returns>
        Public Function IsEntry() As Boolean
            ' Registered, Appended and Modified count as holding data; Deleted, the error states
            ' and NotRegistered do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' データが編集されているか確認します。
        ''' </summary>
        ''' <returns>True:編集されている, False:編集されていない</returns>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Deleted counts as edited even though IsEntry no longer reports the entry as
                ' present; Registered alone does not count as edited.
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' エラー状態かどうか確認します。
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' Both the general error state and the duplicate error count as errors.
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' OnError状態を考慮したデータの有無を判定します。
        ''' </summary>
        ''' <returns>True:あり, False:なし</returns>
        Public Function IsExist() As Boolean
            ' Or evaluates both sides without short-circuiting; the result is True for stored
            ' entries and for entries in either error state.
            Return IsEntry() Or IsError()

        End Function

        ''' <summary>
        ''' 送信モード欄='Box'かどうかチェックします。
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            ' All three Box-family modes count, so plain Box, BoxBody and BoxFiery entries are
            ' treated alike.
            Select Case WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.BoxBody, CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 送信モード欄がどれに該当するかを返す
        ''' </summary>
        ''' <returns>送信モード欄</returns>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Matching is exact and case-sensitive; Nothing compares equal to empty text in Visual
            ' Basic and so maps to NotRegistered, while any unlisted text falls out of the Select
            ' and returns the enum's zero value.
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
        ''' 送信グループ欄がどれに該当するかを返す
        ''' </summary>
        ''' <returns>送信グループ欄</returns>
        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Only exact Scan or Fax are recognised; anything else, including empty text, gives
            ' DoNotCare.
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select

        End Function

        ''' <summary>送信グループを判定</summary>
        ''' <returns>真偽値</returns>
        ''' <remarks>送信グループ欄='Scan'かどうかチェックします。</remarks>
        Public Function IsSendGroupScan() As Boolean
            ' True only for an exact Scan send group.
            If _
                WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan _
            Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>送信グループを判定</summary>
        ''' <returns>真偽値</returns>
        ''' <remarks>送信グループ欄='Fax'かどうかチェックします。</remarks>
        Public Function IsSendGroupFax() As Boolean
            ' True only for an exact Fax send group.
            If _
                WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax _
            Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' ファクス機能設定欄がどれに該当するかを返す
        ''' </summary>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Only Monochrome and Color map to a model; other text falls out of the Select and
            ' returns the enum's zero value.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function


        ''' <summary>アドレス帳タイプ</summary>
        Private myAddressKind As String = "Public"
        ''' <summary>
        ''' Defaults to Public, and both SetDefault and GetPackageDataRecord set it back to Public.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return myAddressKind
            End Get

            Set(ByVal value As String)
                myAddressKind = value
            End Set
        End Property

        ''' <summary>
        ''' Backing fields for the two link flags, which are excluded from XML and ignored by Copy,
        ''' Equals and SetDefault.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        Private m_IsLinkedToForward As Boolean

        ''' <summary>Ifaxリンクしたタイトルのスキャン宛先を置き換えるフラグ</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>Ifaxリンクしたタイトルの転送宛先を置き換えるフラグ</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property
        ''' <summary>
        ''' Language 値
        ''' </summary>
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        ''' <summary>
        ''' Language 値
        ''' </summary>
        Public Const Language_Other As String = "Other"

    End Class
End Namespace
