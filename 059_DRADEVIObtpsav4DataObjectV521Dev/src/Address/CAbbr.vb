' Holds one abbreviated-dial address-book entry and turns it into tab-separated package records.
' The strings AbbrNo, Name, SearchKey and WellUse sit beside nested send, fax and refer-licence
' objects. Copy and Equals cover the members that affect registration, but EditFlag is copied and
' not compared. The shared constructor fills the header column list that GetPackageHeader joins.
' GetPackageDataRecord walks a parallel list of property paths in the same order, so a column
' added to one list must be added to the other at the same position. EditFlag drives the IsEntry,
' IsEdited, IsError and IsExist checks, while the send-mode string drives WhatIsMySendMode.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility

Namespace Address


    ''' <summary>
    ''' Abbraviation Information
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Abbr")> _
    Public Class CAbbr

        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property
        Private myAbbrNo As String = ""

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Private myName As String = ""

        Public Property Furigana() As String
            Get
                Return myFurigana
            End Get
            Set(ByVal Value As String)
                myFurigana = Value
            End Set
        End Property
        Private myFurigana As String = String.Empty

        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts as Language_Other ("Other"), one of the two language constants declared further
        ''' down.
        ''' </summary>
        Private myLanguage As String = Language_Other

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal Value As String)
                mySearchKey = Value
            End Set
        End Property
        Private mySearchKey As String = ""

        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal Value As String)
                myWellUse = Value
            End Set
        End Property
        ''' <summary>
        ''' CType(False, String) stores the text "False", so a new entry reads as not well-used.
        ''' IsWellUse converts this text back to a Boolean.
        ''' </summary>
        Private myWellUse As String = CType(False, String)

        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                myEnableCommunicationSetting = Value
            End Set
        End Property
        Private myEnableCommunicationSetting As String = ""

        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' The three nested objects are created with the entry, so Copy, Equals, GetKeyString and
        ''' SetDefault can call into them without a Nothing check.
        ''' </summary>
        Private mySendConfiguration As New CSendConfiguration

        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property
        Private myFaxConfiguration As New CFaxConfiguration

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' A new entry starts as NotRegistered, which IsEntry, IsEdited and IsError all treat as
        ''' False.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property
        Private myReferLicence As New CReferLicence

        ''' <summary>
        ''' constructor
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Defaults to "Public". It is copied, compared and exported, and GetPackageDataRecord and
        ''' SetDefault set it back to "Public".
        ''' </summary>
        Private myAddressKind As String = "Public"

        ''' <summary>
        ''' コピー（all members)
        ''' </summary>
        Public Function Copy() As CAbbr
            ' Builds a new instance and assigns every registration member, plus EditFlag.
            ' OldAbbrNo and the two IsLinkedTo flags are not carried over, so the clone starts
            ' with their defaults.
            Dim dest As New CAbbr
            With dest
                .AbbrNo = AbbrNo
                .EditFlag = EditFlag
                .Name = Name
                .Furigana = Furigana
                .Language = Language
                .SearchKey = SearchKey
                .WellUse = WellUse
                .EnableCommunicationSetting = EnableCommunicationSetting
                ' The nested objects are filled from their own Copy methods, while the strings and
                ' the flag are assigned directly.
                .SendConfiguration = SendConfiguration.Copy()
                .FaxConfiguration = FaxConfiguration.Copy()
                .ReferLicence = ReferLicence.Copy()
                .AddressKind = AddressKind
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 比較（アドレス帳登録に影響する情報を持つメンバだけを構造体の上から全部しらべる，）
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' objInfo must not be Nothing, and each string on this side must be non-Nothing,
            ' because every test calls Equals on Me's member. The first differing member returns
            ' False right away.
            With objInfo
                If Me.AbbrNo.Equals(.AbbrNo) <> True Then Return False
                If Me.Name.Equals(.Name) <> True Then Return False
                If Me.Furigana.Equals(.Furigana) <> True Then Return False
                If Me.Language.Equals(.Language) <> True Then Return False
                If Me.SearchKey.Equals(.SearchKey) <> True Then Return False
                ' WellUse is compared case-insensitively, so "False" and "FALSE" count as equal.
                ' The other strings must match exactly.
                If Me.WellUse.ToUpper().Equals(.WellUse.ToUpper()) <> True Then Return False
                If Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) <> True Then Return False
                If Me.SendConfiguration.Equals(.SendConfiguration) <> True Then Return False
                If Me.FaxConfiguration.Equals(.FaxConfiguration) <> True Then Return False
                If Me.ReferLicence.Equals(.ReferLicence) <> True Then Return False
                ' EditFlag is not compared, so an entry that differs from another only in edit
                ' state still counts as equal.
                If Me.AddressKind.Equals(.AddressKind) <> True Then Return False
            End With

            ' Reached only when all eleven members match.
            Return True
        End Function

        ''' <summary>
        ''' キー情報（Name，SearchKey,WellUse,AddressInfo.Mode,デフォルト情報）を連結した文字列を取得する
        ''' </summary>
        Public Function GetKeyString() As String
            ' Joins Name, SearchKey and WellUse, each followed by CR LF, then appends the
            ' address-info key string. For example, Name "A", SearchKey "a" and WellUse "False"
            ' give "A\r\na\r\nFalse\r\n" followed by that key.
            Dim sb As New System.Text.StringBuilder
            sb.Append(Name)
            sb.Append(Chr(13) & Chr(10))
            sb.Append(SearchKey)
            sb.Append(Chr(13) & Chr(10))
            sb.Append(WellUse)
            sb.Append(Chr(13) & Chr(10))
            sb.Append(SendConfiguration.AddressInfo.GetKeyString())
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' アドレス管理情報の出力項目（ヘッダ部）の作成（タブ区切り）
        ''' </summary>
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Puts a tab after every name except the last, so there is no trailing tab. This relies on
        ''' the shared constructor having added at least one name; an empty list would index
        ''' position -1.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim strHeader As New System.Text.StringBuilder
            For i As Integer = 0 To m_PackageDataName.Count - 2
                strHeader.Append(m_PackageDataName(i) & vbTab)
            Next
            ' The last name is appended on its own so the header ends without a separator.
            strHeader.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return strHeader.ToString()
        End Function
        ''' <summary>
        ''' Runs once before the class is first used and fills the 62 header names. Their order
        ''' matches the myPaths array in GetPackageDataRecord one for one, so header column n labels
        ''' data column n.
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
            ' This header text contains a space, unlike the other names. Any consumer that matches
            ' header text must use it exactly as written.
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
        ''' アドレス管理情報の出力項目（ヘッダ部）の作成（タブ区切り）
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four fixed columns that match, in order, the fields written by
            ' GetSmimePackageDataRecord.
            Dim strHeader As String = "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            Return strHeader
        End Function

        ''' <summary>
        ''' アドレス管理情報の出力項目（ヘッダ部）の作成（タブ区切り）
        ''' </summary>
        Public Shared Function GetPhotoPackageHeader() As String
            ' Five fixed columns that match, in order, the fields written by
            ' GetPhotoPackageDataRecord.
            Dim strHeader As String = "AddressType" & vbTab & "AddressKind" & vbTab & "AddressNo" & vbTab & "PhotoSize" & vbTab & "PhotoData"
            Return strHeader
        End Function

        ''' <summary>
        ''' アドレス管理情報の出力項目（データ部）の作成（タブ区切り）
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            ' The size stays 0 when there is no certificate data.
            Dim CertSize As Integer = 0
            Dim hexData As String = Me.SendConfiguration.AddressInfo.CertificationData
            ' The certificate is held as a hex string, two characters per byte, so halving its
            ' length gives the byte count. For example, "0A1B2C" has length 6, which gives a
            ' CertSize of 3.
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then CertSize = CInt(hexData.Length / 2)
            ' Writes the columns in header order: the literal type "Abbr", the number, the byte
            ' count, then the hex data after ConvertHexDataToMimeData has converted it.
            Return "Abbr" & vbTab & Me.AbbrNo & vbTab & CertSize & vbTab & ConvertHexDataToMimeData(hexData)
        End Function

        ''' <summary>
        ''' アドレス管理情報の出力項目（データ部）の作成（タブ区切り）
        ''' </summary>
        Public Function GetPhotoPackageDataRecord() As String
            Dim PhotoSize As Integer = 0
            Dim hexData As String = Me.SendConfiguration.AddressInfo.PhotoData
            ' The same rule as the certificate record: half the hex length, or 0 when PhotoData is
            ' Nothing.
            If Me.SendConfiguration.AddressInfo.PhotoData IsNot Nothing Then PhotoSize = CInt(hexData.Length / 2)
            ' The AddressKind column is the literal "Public" here, not the AddressKind property.
            ' The column order follows GetPhotoPackageHeader.
            Return "Abbr" & vbTab & "Public" & vbTab & Me.AbbrNo & vbTab & PhotoSize & vbTab & ConvertHexDataToMimeData(hexData)
        End Function

        ''' <summary>
        ''' アドレス管理情報の出力項目（データ部）の作成（タブ区切り）
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim sb As New System.Text.StringBuilder
            ' Each dotted path names a property chain starting at this object. The array order
            ' must stay in step with the names added in the shared constructor, because the header
            ' and the data rows are matched by position.
            Dim myPaths() As String = {"AbbrNo", "Name", "SearchKey", "WellUse", _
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

            ' Sets AddressKind to "Public" before the walk. This changes the object itself, not
            ' just the output, and the "AddressKind" path later reads this value.
            AddressKind = "Public"

            Dim myPath As String
            For i As Integer = 0 To myPaths.Length - 1
                myPath = myPaths(i)
                ' GetValueByPath resolves the dotted path against Me, for example
                ' "ReferLicence.ReferGroupNo", and its result becomes one column.
                sb.Append(GetValueByPath(Me, myPath))

                ' Adds a tab between columns but none after the last, so a row has 61 tabs for its
                ' 62 values, matching the header layout.
                If i <> (myPaths.Length - 1) Then
                    sb.Append(vbTab)
                End If
            Next

            Dim myPackageData As String = sb.ToString()

            Return myPackageData
        End Function

        ''' <summary>
        ''' The width that DispAbbrNo pads numeric abbreviation numbers to.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4
        Public Const Language_Zh_Cn As String = "Zh_Cn"
        Public Const Language_Other As String = "Other"
        ''' <summary>
        ''' Restores the defaults on this same instance. When _DoInit is False, AbbrNo and EditFlag
        ''' are left alone, so the entry keeps its number and edit state while its content is
        ''' cleared.
        ''' </summary>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            If _DoInit = True Then
                Me.myAbbrNo = ""
                Me.myEditFlag = EEditFlag.NotRegistered
            End If
            Me.myName = ""
            Me.myFurigana = String.Empty
            Me.myLanguage = Language_Other
            ' SearchKey is set from the Language_Other constant here, while the field initializer
            ' for a new instance uses "".
            Me.mySearchKey = Language_Other
            Me.myWellUse = CType(False, String)
            Me.myEnableCommunicationSetting = ""
            ' The nested objects are reset through their own SetDefault, so the existing instances
            ' are kept rather than replaced.
            Me.mySendConfiguration.SetDefault()
            Me.myFaxConfiguration.SetDefault()
            Me.myReferLicence.SetDefault()
            Me.myAddressKind = "Public"
            ' Any pending record of the number being edited is cleared as well.
            Me.OldAbbrNo = ""
        End Sub

        ''' <summary>
        ''' 編集中のアドレス番号
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore> _
        Public Property OldAbbrNo() As String
            Get
                ' Excluded from XML serialization and ignored by Copy and Equals, so it holds only
                ' runtime editing state.
                Return Me.myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myOldAbbrNo = Value
            End Set
        End Property
        Private myOldAbbrNo As String = ""

        ''' <summary>
        ''' アドレス番号で数字ならゼロ埋めする
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Only numeric text is padded. A non-numeric or empty number displays as "".
                If IsNumeric(myAbbrNo) = True Then
                    ' PadLeft adds zeros up to four characters and never shortens the text. For
                    ' example, "12" becomes "0012", while "12345" stays "12345".
                    Return Me.myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                End If
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' よく使う
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore> _
        Public Property IsWellUse() As Boolean
            Get
                ' Treats Nothing or "" as not well-used, so an unset value reads as False instead
                ' of failing the conversion.
                If myWellUse Is Nothing OrElse myWellUse.Equals("") = True Then Return False
                ' Converts "True"/"False" text, in any letter case, to a Boolean. Text that is not
                ' a Boolean raises InvalidCastException.
                Return CType(myWellUse, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores the Boolean as "True" or "False", the same format the field initializer
                ' uses.
                myWellUse = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' 編集後のエントリ
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as live entries. Deleted returns False
            ' explicitly, and any other flag, such as NotRegistered or the error states, falls
            ' through to False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted
                    Return False
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 編集されている項目
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' True only for changes made during editing. Registered, which is unchanged, and
            ' NotRegistered both return False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 編集でエラー
        ''' </summary>
        Public Function IsError() As Boolean
            ' True for either error state, including the duplicate-number error.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' エントリ or エラー
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Combines the two checks. An entry in an error state still counts as existing, so
            ' that it stays visible, while Deleted and NotRegistered do not.
            Return (Me.IsEntry() Or Me.IsError())
        End Function

        ''' <summary>
        ''' docboxとして利用
        ''' </summary>
        Public Function IsSendModeTypeBox() As Boolean
            ' All three box variants count as box destinations.
            Select Case Me.WhatIsMySendMode()
                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 内部情報（mode_xxxx.USE_MODE）からアドレス帳の宛先種別取得
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            ' The mapping is case-sensitive and exact: "email" does not match "Email". An empty
            ' string means no destination has been registered.
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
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
        ''' 内部情報（mode_xxxx.USE_MODE）からアドレス帳の分類情報を取得
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            ' Only "Scan" and "Fax" are recognised. Any other value, including an empty one, maps
            ' to DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select
        End Function

        ''' <summary>
        ''' グループアドレスのアドレスのタイプはScan
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            ' Compares against the result of WhatIsMySendGroup, so it follows the same exact-match
            ' rule.
            If Me.WhatIsMySendGroup() = SendGroupType.Scan Then Return True
            Return False
        End Function

        ''' <summary>
        ''' グループアドレスのアドレスのタイプはFax
        ''' </summary>
        Public Function IsSendGroupFax() As Boolean
            If Me.WhatIsMySendGroup() = SendGroupType.Fax Then Return True
            Return False
        End Function

        ''' <summary>
        ''' NFFアドレスの場合の機能タイプ
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Reads the network fax model string and matches "Monochrome" or "Color" exactly.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function

        ''' <summary>
        ''' Defaults to "Public" through myAddressKind. It takes part in Copy, Equals and the
        ''' exported columns, and GetPackageDataRecord overwrites it.
        ''' </summary>
        Public Property AddressKind() As String
            Get
                Return Me.myAddressKind
            End Get
            Set(ByVal Value As String)
                Me.myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' TSIに紐づいているアドレスか否かの判断フラグ
        ''' 設定した値でDBにアクセスしないこと。
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                ' Not serialized and not copied by Copy, so the flag is False on every new or
                ' cloned instance until a caller sets it.
                Return Me.m_IsLinkedToTsi
            End Get
            Set(ByVal Value As Boolean)
                Me.m_IsLinkedToTsi = Value
            End Set
        End Property
        Private m_IsLinkedToTsi As Boolean

        ''' <summary>
        ''' 転送に紐づいているアドレスか否かの判断フラグ
        ''' 設定した値でDBにアクセスしないこと。
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                ' Like IsLinkedToTsi, this is runtime-only: it is excluded from XML, Copy and
                ' Equals, and defaults to False.
                Return Me.m_IsLinkedToForward
            End Get
            Set(ByVal Value As Boolean)
                Me.m_IsLinkedToForward = Value
            End Set
        End Property
        Private m_IsLinkedToForward As Boolean
    End Class


End Namespace
