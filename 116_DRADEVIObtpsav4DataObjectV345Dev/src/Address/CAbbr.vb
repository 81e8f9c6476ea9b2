' Represents one address-book entry that is serialized to XML under the type name "Abbr" and can
' also be exported as tab-separated package rows. The entry holds plain string fields plus three
' owned sub-objects: send configuration, fax configuration and refer licence. The shared
' constructor builds the header column list once. GetPackageDataRecord must produce its values in
' the same order as that list, so the two lists must be kept aligned position by position.
' EditFlag drives the IsEntry, IsEdited, IsError and IsExist checks, while the raw send-mode,
' send-group and model strings are mapped to enums on demand. Copy and Equals work through each
' sub-object's own Copy and Equals.
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports System.Text

Namespace Address
    ''' <summary>
    ''' 住所録１件分の構造体
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Abbr")> _
    Public Class CAbbr
        '概要のメンバ―定義
        Private myAbbrNo As String = ""
        ''' <summary>
        ''' Entry fields start empty; SetDefault later resets them, and it sets the search key to
        ''' "Other" rather than back to "".
        ''' </summary>
        Private myName As String = ""
        Private mySearchKey As String = ""
        ''' <summary>
        ''' Stored as a string even though it is initialized with a Boolean; under Option Explicit
        ''' without Option Strict, False converts to the text "False", so the field holds "False"
        ''' until set.
        ''' </summary>
        Private myWellUse As String = False            '2007.07.25 Added
        ''' <summary>
        ''' Compared in Equals and copied by Copy, but not used anywhere else in this class.
        ''' </summary>
        Private myEnableCommunicationSetting As String = ""
        '送信先情報のメンバー定義
        Private mySendConfiguration As CSendConfiguration = New CSendConfiguration()
        'FAXパラメータのメンバー定義
        Private myFaxConfiguration As CFaxConfiguration = New CFaxConfiguration()

        ''' <summary>
        ''' Edit state of the entry; IsEntry, IsEdited, IsError and IsExist are all computed from
        ''' this single value.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered  '2007.07.09 Added
        ''' <summary>
        ''' Each new instance owns its own sub-objects; Copy replaces them with copies, so instances
        ''' do not share them.
        ''' </summary>
        Private myReferLicence As CReferLicence = New CReferLicence()
        ''' <summary>
        ''' Default kind is "Public", the same value SetDefault restores.
        ''' </summary>
        Private myAddressKind As String = "Public"

        ''' <summary>
        ''' Holds the number an entry had before it was renumbered; it is XML-ignored and is not
        ''' carried over by Copy or compared by Equals.
        ''' </summary>
        Private myOldAbbrNo As String = "" '2007.08.07 Added

        '2007.03.08 Package CSV対応 BEGIN
        Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

        'CSV作成時の順番を配列として定義
        Shared Sub New()
            ' Column order defined here is the header order for package export, 55 names in all;
            ' the Nth name must describe the Nth path in GetPackageDataRecord.
            m_PackageDataName.Add("AbbrNo")                            'AbbrNo
            m_PackageDataName.Add("Name")                              'Name
            m_PackageDataName.Add("SearchKey")                         '検索キー
            m_PackageDataName.Add("WellUse")                '頻繁に使う相手先
            m_PackageDataName.Add("SendMode")                          'Send Mode
            m_PackageDataName.Add("UseReferLicence")     'UseReferLicense
            m_PackageDataName.Add("ReferPossibleLevel")  'ReferPossibleLevel
            m_PackageDataName.Add("ReferGroupNo")        'ReferGroupNo
            m_PackageDataName.Add("EMailTo")                           'To
            m_PackageDataName.Add("FTPUser")                           'User
            m_PackageDataName.Add("FTPPassword")                       'Password
            m_PackageDataName.Add("FTPFolder")                         'Folder
            m_PackageDataName.Add("FTPAddress")                        'Address
            m_PackageDataName.Add("FTPPortNo")                         'PortNo
            m_PackageDataName.Add("FTPProxy")                          'Proxy
            m_PackageDataName.Add("FTPAnonymous")                      'Anonymous
            m_PackageDataName.Add("FTPPassive")                        'Passive
            m_PackageDataName.Add("SMBHost")                           'Host
            m_PackageDataName.Add("SMBUser")                           'User
            m_PackageDataName.Add("SMBPassword")                       'Password
            m_PackageDataName.Add("SMBFolder")                         'Folder
            m_PackageDataName.Add("BoxName")                           'Name
            m_PackageDataName.Add("BoxID")                             'BoxID
            m_PackageDataName.Add("FaxPhoneNumber")                    'PhoneNumber
            m_PackageDataName.Add("IfaxTo")                             'To
            m_PackageDataName.Add("SipFaxPhoneNumber")                    'PhoneNumber
            m_PackageDataName.Add("IPAddressFaxHost")                     'Host
            ' The embedded space in this column name is part of the header text as written, so any
            ' reader of the export must match it exactly.
            m_PackageDataName.Add("IPAddressFax PortNo")                  'PortNo
            m_PackageDataName.Add("SmimeData")                            'CertData
            m_PackageDataName.Add("FaxCapability")                     'FaxCapability
            m_PackageDataName.Add("FaxCommLineAuto")                       'Auto
            m_PackageDataName.Add("FaxCommLineLine")                       'Line
            m_PackageDataName.Add("FaxOverseas")                       'Overseas
            m_PackageDataName.Add("FaxECM")                            'ECM
            m_PackageDataName.Add("FaxV345Modem")                      'V345Modem
            m_PackageDataName.Add("FaxCheck")                          'Check
            m_PackageDataName.Add("NetworkFaxModel")                   'Model
            m_PackageDataName.Add("IfaxCapability")                    'IfaxCapability
            m_PackageDataName.Add("Resol200_100")                      'Resol200_100
            m_PackageDataName.Add("Resol200_200")                      'Resol200_200
            m_PackageDataName.Add("Resol400_400")                      'Resol400_400
            m_PackageDataName.Add("Resol600_600")                      'Resol600_600
            m_PackageDataName.Add("FaxOriginalWidth1")                 'FaxOriginalWidth1
            m_PackageDataName.Add("FaxOriginalWidth2")                 'FaxOriginalWidth2
            m_PackageDataName.Add("FaxOriginalWidth3")                 'FaxOriginalWidth3
            m_PackageDataName.Add("Compression_Mh")                    'Mh
            m_PackageDataName.Add("Compression_Mr")                    'Mr
            m_PackageDataName.Add("Compression_Mmr")                   'Mmr
            m_PackageDataName.Add("WebDavUser")                         'User
            m_PackageDataName.Add("WebDavPassword")                     'Password
            m_PackageDataName.Add("WebDavFolder")                       'Folder
            m_PackageDataName.Add("WebDavAddress")                      'Address
            m_PackageDataName.Add("WebDavPortNo")                       'PortNo
            m_PackageDataName.Add("WebDavProxy")                        'Proxy
            m_PackageDataName.Add("WebDavSsl")                          'Ssl
        End Sub

        ''' <summary>
        ''' Joins every column name with tabs and adds no trailing tab; for example, the names A, B,
        ''' C give "A&lt;TAB&gt;B&lt;TAB&gt;C".
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim _StringBuilder As New System.Text.StringBuilder

            Dim i As Integer
            ' Stops at Count - 2 so the last name can be appended separately without a tab. The
            ' shared constructor always fills the list, so Count is never zero here.
            For i = 0 To m_PackageDataName.Count - 2
                _StringBuilder.Append(m_PackageDataName.Item(i) + ControlChars.Tab)
            Next

            _StringBuilder.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return _StringBuilder.ToString
        End Function

        ''' <summary>
        ''' Header for the certificate export, with four tab-separated columns. String.Format with
        ''' no arguments returns the text unchanged because it contains no format items.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String
            Return String.Format("AddressType" & ControlChars.Tab & "AddressNo" & ControlChars.Tab & "CertSize" & ControlChars.Tab & "CertData")
        End Function

        ''' <summary>
        ''' Builds one certificate row matching GetSmimePackageHeader: the literal "Abbr", the entry
        ''' number, the byte size and the converted certificate data.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String
            Dim intCertSize As Integer = 0

            Dim strCertData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not Me.SendConfiguration.AddressInfo.CertificationData Is Nothing Then
                ' The certificate data is a hex string with two characters per byte, so the length
                ' is halved. "/" yields a Double and Convert.ToInt32 rounds to even, so 10
                ' characters give 5, 7 give 4 (3.5 rounds up) and 5 give 2 (2.5 rounds down).
                intCertSize = Convert.ToInt32(strCertData.Length / 2)
            End If

            Return String.Concat("Abbr" & ControlChars.Tab, Me.AbbrNo, ControlChars.Tab, CStr(intCertSize), ControlChars.Tab, DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(strCertData))
        End Function

        ''' <summary>
        ''' Produces one export row whose values line up with GetPackageHeader. Each entry below is
        ''' a dotted path through this object's properties, and the header name at the same index
        ''' labels it.
        ''' </summary>
        Public Function GetPackageDataRecord() As String
            Dim _StringBuilder As New System.Text.StringBuilder
            Dim PropertyPath() As String
            PropertyPath = New String() {"AbbrNo", _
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
                                         "FaxConfiguration.FaxCommonMode.V345Modem", _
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
                                         "SendConfiguration.AddressInfo.WebDavMode.Ssl"}

            ' Each path is handed to CDataUtility.GetValueByPath together with Me, and whatever
            ' text it returns becomes one column.
            For i As Integer = 0 To PropertyPath.Length - 1
                Dim strPath As String = PropertyPath(i)
                _StringBuilder.Append(DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility.GetValueByPath(Me, strPath))
                ' A tab goes between values but not after the last one, matching the header layout
                ' exactly.
                If i <> PropertyPath.Length - 1 Then
                    _StringBuilder.Append(ControlChars.Tab)
                End If

            Next

            Return _StringBuilder.ToString
        End Function
        '2007.03.08 Package CSV対応 END

        '2007.07.09 Added
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' When _DoInit is False, the entry keeps its number and edit state and only its
            ' content is reset. When True, it also returns to an unnumbered, NotRegistered entry.
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            myName = ""
            ' The default search key is "Other", unlike the empty string the field is first
            ' initialized with.
            mySearchKey = "Other"
            ' Assigning False stores the text "False", which IsWellUse later parses back to a
            ' Boolean.
            myWellUse = False               '2007.07.25 Added
            myEnableCommunicationSetting = ""
            ' Each sub-object resets itself in place; the instances are kept, not replaced, so
            ' outside references to them stay valid.
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()
            myAddressKind = "Public"

            ' Cleared through the property; IsLinkedToTsi and IsLinkedToForward are not touched by
            ' SetDefault.
            OldAbbrNo = ""                      '2007.08.07 Added
        End Sub

        '2007.08.07 Added
        '@@P0(SceenLLD.021)-007.参照許可(Refer Licence)指定(DCS側)
        'Publicで同じNoがあるもの-->変更前のAbbrNoを退避するプロパティ
        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get

            Set(ByVal Value As String)
                myOldAbbrNo = Value
            End Set
        End Property


        '2007.07.09 Added
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Numeric entry numbers are left-padded with zeros to four characters, matching
                ' LENGTH_NUMBER. For example, "12" gives "0012" and "12345" stays "12345". Any
                ' non-numeric number, including "", displays as empty.
                If IsNumeric(myAbbrNo) Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        '2007.07.25 Added
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' A missing or empty string counts as False, so CBool is never called on "".
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                End If

                ' CBool parses "True" or "False" without regard to case and also accepts numeric
                ' text, so "1" gives True. Other text raises InvalidCastException.
                Return CBool(myWellUse)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as its text form, "True" or "False".
                myWellUse = Value
            End Set
        End Property

        ''' <summary>
        ''' An entry counts as present in the address book when it is registered or has pending
        ''' modify or append edits. Deleted, NotRegistered and error states do not count.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered

                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' Pending edits include Deleted, so an entry can be edited without being an entry in the
        ''' IsEntry sense.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        '2007.07.09 Added
        Public Function IsError() As Boolean

            ' Both a general error and a duplicate error count as errors.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        '2007.07.09 Added
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which is harmless here because both only read myEditFlag.
            Return IsEntry() Or IsError()
        End Function

        '住所録項目のタイプをMultiSettingDetailにてIF確認するためのFuncを用意 2007/07/26
        Function IsSendModeTypeBox() As Boolean
            ' Groups the three box variants as one kind; any other mode returns False.
            Select Case WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.BoxBody, CEnumDefine.SendModeType.BoxFiery
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Maps the send-mode text to the enum using an exact, case-sensitive match. A string not
        ''' listed leaves SMode at the enum's zero value, whichever member that is.
        ''' </summary>
        Public Function WhatIsMySendMode() As SendModeType
            Dim SMode As SendModeType
            Select Case mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    SMode = SendModeType.Email

                Case "Ftp"
                    SMode = SendModeType.Ftp

                Case "Smb"
                    SMode = SendModeType.Smb

                Case "Fax"
                    SMode = SendModeType.Fax

                Case "Box"
                    SMode = SendModeType.Box

                Case "Ifax"
                    SMode = SendModeType.Ifax

                Case "Abbr"
                    SMode = SendModeType.Abbr

                Case "GroupAbbr"
                    SMode = SendModeType.GroupAbbr

                Case "UniversalSend"
                    SMode = SendModeType.UniversalSend

                Case "None"
                    SMode = SendModeType.None

                ' VB string comparison treats Nothing as "", so a missing send mode also maps to
                ' NotRegistered.
                Case ""
                    SMode = SendModeType.NotRegistered

                Case "BoxBody"
                    SMode = SendModeType.BoxBody

                Case "BoxFiery"
                    SMode = CEnumDefine.SendModeType.BoxFiery

                    'INSERT START 2011/10/13
                Case "SipFax"
                    SMode = CEnumDefine.SendModeType.SipFax
                    'INSERT END

                    'Insert start 2012/7/5
                Case "IPAddressFax"
                    SMode = CEnumDefine.SendModeType.IPAddressFax
                    'Insert end 2012/7/5

                Case "WebDav"           '2007.03.08 Added
                    SMode = SendModeType.WebDav

            End Select

            Return SMode
        End Function

        ''' <summary>
        ''' Only "Scan" and "Fax" are recognized exactly; any other value, including Nothing or "",
        ''' becomes DoNotCare.
        ''' </summary>
        Public Function WhatIsMySendGroup() As SendGroupType
            Dim sendGroup As SendGroupType
            Select Case mySendConfiguration.SendGroup
                Case "Scan"
                    sendGroup = SendGroupType.Scan

                Case "Fax"
                    sendGroup = SendGroupType.Fax

                Case Else
                    sendGroup = SendGroupType.DoNotCare
            End Select

            Return sendGroup
        End Function

        ''' <summary>
        ''' Thin wrapper so callers can test the group without handling the enum.
        ''' </summary>
        Public Function IsSendGroupScan() As Boolean
            If (WhatIsMySendGroup() = SendGroupType.Scan) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsSendGroupFax() As Boolean
            If (WhatIsMySendGroup() = SendGroupType.Fax) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Only "Monochrome" and "Color" map to a model. Any other text returns the zero value of
        ''' TargetModelType.
        ''' </summary>
        Public Function WhatIsMyTargetModel() As TargetModelType
            Dim sendGroup As TargetModelType
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    sendGroup = TargetModelType.Monochrome

                Case "Color"
                    sendGroup = TargetModelType.Color

            End Select

            Return sendGroup
        End Function

        ''' <summary>
        ''' Copy処理用関数
        ''' </summary>
        ''' <returns>クローン生成したインスタンス</returns>
        ''' <remarks>ディープコピーする</remarks>
        Public Function Copy() As CAbbr
            ' Deep copy: scalar strings and the edit flag are assigned, and the three sub-objects
            ' are duplicated through their own Copy methods, so editing the copy leaves this entry
            ' unchanged. OldAbbrNo and the two link flags are not copied and start at their
            ' defaults.
            Dim copyAbbr As New CAbbr
            With copyAbbr

                '内部データをコピー
                .AbbrNo = Me.AbbrNo
                ' The edit flag is copied so that the copy reports the same IsEntry and IsError
                ' results as the original.
                .EditFlag = Me.EditFlag     '2007.03.08 Added
                .Name = Me.Name
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy
                '2007.05.18 FaxNo約対応 BEGIN
                .FaxConfiguration = Me.FaxConfiguration.Copy
                '2007.05.18 FaxNo約対応 END
                .ReferLicence = Me.ReferLicence.Copy

                .AddressKind = Me.AddressKind
            End With

            Return copyAbbr
        End Function

        ''' <summary>
        ''' 住所録の等価比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価/False:非等価</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAbbr) As Boolean

            ' This is an overload taking CAbbr and does not override Object.Equals. The argument
            ' must not be Nothing, because the With block dereferences it. The first differing
            ' field returns False, and EditFlag, OldAbbrNo and the link flags are never compared.
            With objInfo
                If Not Me.AbbrNo.Equals(.AbbrNo) Then
                    Return False
                End If
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.SearchKey.Equals(.SearchKey) Then
                    Return False
                End If
                ' Well-use is compared without regard to case, so "true" equals "True"; the other
                ' string fields compare case-sensitively.
                If Not Me.WellUse.ToUpper().Equals(.WellUse.ToUpper()) Then    'Add 2007.07.25
                    Return False
                End If
                If Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then
                    Return False
                End If
                ' Sub-object equality is delegated to each type's own Equals, so its rules decide
                ' which nested fields matter.
                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                    Return False
                End If
                '2007.05.18 FaxNo約対応 BEGIN
                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                    Return False
                End If
                '2007.05.18 FaxNo約対応 END
                If Not Me.ReferLicence.Equals(.ReferLicence) Then
                    Return False
                End If
                If Not Me.AddressKind.Equals(.AddressKind) Then
                    Return False
                End If
            End With

            ' Reached only when every compared field matched.
            Return True
        End Function

        ''' <summary>
        ''' 重複判定キー項目を連結して返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' The duplicate-check key leaves out AbbrNo, so two entries with different numbers but
            ' the same content give the same key. For example, Name "A", SearchKey "Other" and
            ' WellUse "False" start the key as "A", newline, "Other", newline, "False", newline.
            Dim strbld As New StringBuilder()
            strbld.Append(Me.Name)
            strbld.Append(ControlChars.NewLine)
            strbld.Append(Me.SearchKey)
            strbld.Append(ControlChars.NewLine)
            strbld.Append(Me.WellUse)
            strbld.Append(ControlChars.NewLine)
            ' The address info key is appended last; its content comes from that type's own
            ' GetKeyString.
            strbld.Append(Me.SendConfiguration.AddressInfo.GetKeyString())

            Return strbld.ToString()
        End Function

#Region "Property"

        ''' <summary>
        ''' アドレス番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>MultiSettingDetail,ReverseMultiSettingDetailのマッピング定義をする必要あり</remarks>
        ''' <MappingID>AddressConverter</MappingID>
        Public Const LENGTH_NUMBER As Integer = 4
        ''' <summary>
        ''' The setter accepts any text without checking it; DispAbbrNo is what applies the
        ''' four-digit padding for display.
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal strValue As String)
                myAbbrNo = strValue
            End Set
        End Property

        ''' <summary>
        ''' 名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>MultiSettingDetail,ReverseMultiSettingDetailのマッピング定義をする必要あり</remarks>
        ''' <MappingID>AddressConverter</MappingID>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal strValue As String)
                myName = strValue
            End Set
        End Property

        ''' <summary>
        ''' 検索キー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>MultiSettingDetail,ReverseMultiSettingDetailのマッピング定義をする必要あり</remarks>
        ''' <MappingID>AddressConverter</MappingID>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal strValue As String)
                mySearchKey = strValue
            End Set
        End Property

        ''' <summary>
        ''' よく使う宛先指定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' "true":"よく使う宛先指定有効時"
        ''' "false":"よく使う宛先指定無効時"
        ''' </remarks>
        ''' <MappingID>AddressConverter</MappingID>
        Public Property WellUse() As String
            Get
                ' Returns the raw text as stored, which may be "True", "true", "False" or empty;
                ' use IsWellUse for a Boolean.
                Return myWellUse
            End Get
            Set(ByVal strValue As String)
                ' No validation is done here; IsWellUse throws later if the text is neither a
                ' Boolean word nor a number.
                myWellUse = strValue
            End Set
        End Property

        ''' <summary>
        ''' 有効/無効指定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' "true":"有効にする"
        ''' "false":"無効にする"
        ''' </remarks>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal strValue As String)
                myEnableCommunicationSetting = strValue
            End Set
        End Property


        ''' <summary>
        ''' 送信先情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>MultiSettingDetail,ReverseMultiSettingDetailのマッピング定義をする必要あり</remarks>
        ''' <MappingID>AddressConverter</MappingID>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                ' The setter stores the given instance itself, so the caller and this entry then
                ' share it; WhatIsMySendMode and WhatIsMySendGroup read through whatever is set.
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                mySendConfiguration = Value
            End Set
        End Property

        ''' <summary>
        ''' FAXパラメータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                myFaxConfiguration = Value
            End Set
        End Property

        '---------------------------------------------------------------------
        '膨張対応 Added 2007.09.12
        '---------------------------------------------------------------------
        ''' <summary>
        ''' 住所録の状態を表す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                ' Setting this directly changes every result of IsEntry, IsEdited, IsError and
                ' IsExist at once.
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Included in Copy and Equals and exported as three package columns; the setter shares the
        ''' given instance.
        ''' </summary>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                myReferLicence = Value
            End Set
        End Property
        '---------------------------------------------------------------------

        '住所種別
        Public Property AddressKind() As String     '2007.03.08 Added
            Get
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        ''' <summary>
        ''' Runtime-only flag excluded from XML; SetDefault, Copy and Equals leave it out.
        ''' </summary>
        <XmlIgnore()> Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get

            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property
        Private m_IsLinkedToTsi As Boolean
        ''' <summary>
        ''' Runtime-only flag excluded from XML, handled exactly like IsLinkedToTsi.
        ''' </summary>
        <XmlIgnore()> Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get

            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property
        Private m_IsLinkedToForward As Boolean
#End Region

    End Class


End Namespace
