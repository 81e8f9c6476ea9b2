' Holds one address-book entry that is serialized to XML as "Abbr". The entry is built from string
' fields plus nested send, fax and refer-licence parameter objects. Copy and Equals walk the same
' fields, and each hands the nested objects to their own Copy or Equals. For export, the header
' and the data record are both tab-separated lines, and they must line up column by column:
' GetPackageHeader reads names from a shared list that the static constructor fills, and
' GetPackageDataRecord resolves matching property paths in the same order. Status queries such as
' IsEntry, IsError and IsExist are all derived from EditFlag, and WhatIsMySendMode maps the stored
' send-mode string to an enum.
Option Strict On
Option Explicit On
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectUtility.CDataUtility
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine


Namespace Address


    ''' <summary>
    ''' Public read/write properties are serialized under the type name "Abbr". OldAbbrNo,
    ''' DispAbbrNo, IsWellUse, IsLinkedToTsi and IsLinkedToForward carry XmlIgnore, so they never
    ''' appear in the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlType("Abbr")> Public Class CAbbr

        ''' <summary>
        ''' String fields start as empty strings rather than Nothing. Equals and GetKeyString call
        ''' instance methods on them, so a Nothing assigned through a setter makes those calls
        ''' throw.
        ''' </summary>
        Private myAbbrNo As String = ""
        Private myName As String = ""
        Private mySearchKey As String = ""
        ''' <summary>
        ''' WellUse is kept as text: CStr(False) gives "False", and IsWellUse turns it back into a
        ''' Boolean with CBool.
        ''' </summary>
        Private myWellUse As String = CStr(False)
        Private myEnableCommunicationSetting As String = ""
        ''' <summary>
        ''' Nested objects are created eagerly, so Copy, Equals, SetDefault and the path lookups in
        ''' GetPackageDataRecord can dereference them on a brand-new instance.
        ''' </summary>
        Private mySendConfiguration As New Parameter.CSendConfiguration()
        Private myFaxConfiguration As New Parameter.CFaxConfiguration()
        ''' <summary>
        ''' A new entry starts as NotRegistered, which none of IsEntry, IsEdited or IsError list. A
        ''' fresh object therefore reports False from all of them and from IsExist.
        ''' </summary>
        Private myEditFlag As EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered

        Private myReferLicence As New Parameter.CReferLicence()

        ''' <summary>
        ''' The number is stored as free text; DispAbbrNo is the padded display form, and OldAbbrNo
        ''' is a separate in-memory copy.
        ''' </summary>
        Public Property AbbrNo() As String
            Get
                Return Me.myAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myAbbrNo = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal Value As String)
                Me.mySearchKey = Value
            End Set
        End Property

        Public Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal Value As String)
                Me.myWellUse = Value
            End Set
        End Property

        Public Property EnableCommunicationSetting() As String
            Get
                Return Me.myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                Me.myEnableCommunicationSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the given reference as is; Copy passes it a copy, so the copy and the
        ''' source do not share the object.
        ''' </summary>
        Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return Me.mySendConfiguration
            End Get
            Set(ByVal Value As Parameter.CSendConfiguration)
                Me.mySendConfiguration = Value
            End Set
        End Property

        Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return Me.myFaxConfiguration
            End Get
            Set(ByVal Value As Parameter.CFaxConfiguration)
                Me.myFaxConfiguration = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return Me.myReferLicence
            End Get
            Set(ByVal Value As Parameter.CReferLicence)
                Me.myReferLicence = Value
            End Set
        End Property

        ''' <summary>
        ''' Scalars are assigned directly and the three nested objects are duplicated through their
        ''' own Copy. OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are not carried over, so the
        ''' result has "" and False for them.
        ''' </summary>
        Public Function Copy() As CAbbr
            Dim returnCls As New CAbbr
            With returnCls

                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .SendConfiguration = Me.SendConfiguration.Copy()
                .FaxConfiguration = Me.FaxConfiguration.Copy()
                .ReferLicence = Me.ReferLicence.Copy()
                ' AddressKind is copied too, even though its field is declared near the end of the
                ' class.
                .AddressKind = Me.AddressKind
            End With
            Return returnCls
        End Function


        ''' <summary>
        ''' This overload takes a CAbbr and does not override Object.Equals(Object). It returns
        ''' False at the first field that differs. Passing Nothing throws inside the With block.
        ''' EditFlag, OldAbbrNo and the link flags are not compared, so two entries that differ only
        ''' in edit state count as equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean

            With objInfo
                If Not Me.AbbrNo.Equals(.AbbrNo) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                ' Only WellUse ignores case: "TRUE" equals "True", but "1" and "True" still differ
                ' even though CBool reads both as True.
                If Not Me.WellUse.ToUpper().Equals(.WellUse.ToUpper()) Then Return False
                If Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
                ' Nested comparisons rely on the Equals of each parameter class. The plain string
                ' fields above use ordinal, case-sensitive comparison.
                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then Return False
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False

                ' AddressKind is compared case-sensitively, so "Public" and "public" differ.
                If Not Me.AddressKind.Equals(.AddressKind) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' The key joins Name, SearchKey and WellUse with CRLF, then appends the address info's own
        ''' key string. For example, "Sales", "Other" and "False" give "Sales", CRLF, "Other", CRLF,
        ''' "False", CRLF, followed by the address key. AbbrNo is not part of it, so entries at
        ''' different numbers with the same content produce the same key.
        ''' </summary>
        Public Function GetKeyString() As String

            Dim objSb As New System.Text.StringBuilder()
            Dim strRet As String = String.Empty

            objSb.Append(Me.Name)
            objSb.Append(vbCrLf)
            objSb.Append(Me.SearchKey)
            objSb.Append(vbCrLf)
            objSb.Append(Me.WellUse)
            objSb.Append(vbCrLf)
            objSb.Append(Me.SendConfiguration.AddressInfo.GetKeyString())

            strRet = objSb.ToString()


            Return strRet
        End Function


        'ヘッダー作成用
        Private Shared m_PackageDataName As New StringCollection

        ''' <summary>
        ''' This is the display width for DispAbbrNo; "7" becomes "0007".
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4


        ''' <summary>
        ''' Runs once, before the first use of any shared member or the first instance is created.
        ''' The 55 column names must match the 55 paths in GetPackageDataRecord position by
        ''' position, so an insertion in one list needs the same insertion at the same index in the
        ''' other. The header labels do not have to equal the paths; for example, "EMailTo" labels
        ''' EmailMode.ToInfo.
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
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")


        End Sub

        ''' <summary>
        ''' Every name except the last gets a trailing tab, and the last is appended bare. The 55
        ''' names therefore produce 54 tabs and no trailing separator, matching the data record.
        ''' </summary>
        Public Shared Function GetPackageHeader() As String

            Dim sb As New StringBuilder()

            For cnt As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(cnt) + vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return sb.ToString()

        End Function

        ''' <summary>
        ''' These four fixed columns pair with GetSmimePackageDataRecord, which writes its fields in
        ''' the same order.
        ''' </summary>
        Public Shared Function GetSmimePackageHeader() As String

            Dim strAddressType As String = "AddressType" + vbTab
            Dim strAddressNo As String = "AddressNo" + vbTab
            Dim strCertSize As String = "CertSize" + vbTab
            Dim strSmimeData As String = "CertData"

            Return strAddressType + strAddressNo + strCertSize + strSmimeData

        End Function

        ''' <summary>
        ''' The record is "Abbr", the entry number, the certificate size and the converted
        ''' certificate data, separated by tabs. It is the only export row whose first column is a
        ''' literal type marker.
        ''' </summary>
        Public Function GetSmimePackageDataRecord() As String

            Dim intCertSize As Integer = 0
            Dim strCertData As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Not (Me.SendConfiguration.AddressInfo.CertificationData Is Nothing) Then
                ' The certificate is held as a hex string with two characters per byte, so a
                ' 10-character string gives 5. Convert.ToInt32 rounds halves to even, so an odd
                ' length of 7 gives 3.5, which becomes 4. When the data is Nothing, the size stays
                ' 0.
                intCertSize = Convert.ToInt32(strCertData.Length / 2)
            End If

            ' ConvertHexDataToMimeData comes from the imported CDataUtility; the size column
            ' reports bytes of the hex input, not the length of the converted text.
            Dim str As String = "Abbr" + vbTab + Me.AbbrNo + vbTab + CStr(intCertSize) + vbTab + ConvertHexDataToMimeData(strCertData)

            Return str

        End Function

        ''' <summary>
        ''' Each entry in the list is a dotted property chain starting at this object, for example
        ''' SendConfiguration.AddressInfo.FtpServerMode.PortNo. GetValueByPath from CDataUtility
        ''' resolves it against Me, and the values are joined in list order.
        ''' </summary>
        Public Function GetPackageDataRecord() As String

            Dim stringbuilder As New StringBuilder()
            ' The order here must stay identical to the names added in the static constructor,
            ' because the header and the record are matched only by position.
            Dim objPathList As String() = {"AbbrNo", _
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
                                            "SendConfiguration.AddressInfo.WebDavMode.Ssl"}

            For intIdx As Integer = 0 To objPathList.Length - 1

                Dim strPath As String = objPathList(intIdx)
                stringbuilder.Append(GetValueByPath(Me, strPath))

                ' The tab goes only between values, so 55 values give 54 tabs, the same layout as
                ' GetPackageHeader.
                If intIdx <> objPathList.Length - 1 Then
                    stringbuilder.Append(vbTab)
                End If

            Next

            Return stringbuilder.ToString()

        End Function


        ''' <summary>
        ''' パネルにあるデータなどを想定してデフォルトに戻す
        ''' </summary>
        ''' 
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)

            ' When _DoInit is True, the number and the edit flag are also cleared, returning the
            ' entry to NotRegistered. When it is False, the entry keeps its number and edit state
            ' and only its content is reset.
            If _DoInit Then
                Me.AbbrNo = "" '番号
                Me.EditFlag = EEditFlag.NotRegistered
            End If

            Me.Name = "" '名前
            ' The reset content is not all blank: SearchKey becomes "Other", WellUse becomes
            ' "False" and AddressKind becomes "Public".
            Me.SearchKey = "Other" '検索キー
            Me.WellUse = CStr(False)
            Me.EnableCommunicationSetting = "" '宛先設定有効
            ' The nested objects are reset in place rather than replaced, so any other holder of
            ' the same reference sees the reset values.
            Me.SendConfiguration.SetDefault() '送信あて先
            Me.FaxConfiguration.SetDefault() 'ＦＡＸ関連設定
            Me.ReferLicence.SetDefault()
            Me.AddressKind = "Public"
            ' OldAbbrNo is cleared whatever the value of _DoInit.
            OldAbbrNo = ""

        End Sub


        ''' <summary>
        ''' This value is only held in memory: it is not serialized, not copied by Copy and not
        ''' compared by Equals; within this class, only SetDefault writes it.
        ''' </summary>
        Private myOldAbbrNo As String = "" '番号
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return Me.myOldAbbrNo
            End Get
            Set(ByVal Value As String)
                Me.myOldAbbrNo = Value
            End Set
        End Property


        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' Only numeric text is padded. "12" becomes "0012", "12345" stays as is because
                ' PadLeft never truncates, and "1.5" passes IsNumeric and becomes "01.5". Empty or
                ' non-numeric text such as "A1" shows as "".
                If IsNumeric(Me.myAbbrNo) = True Then
                    Return Me.myAbbrNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If

            End Get

        End Property


        ''' <summary>
        ''' 'ボックス扱いウエル使用フラグかどうかを返します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing and "" both read as False. Any other text goes through CBool, which
                ' accepts "True" or "False" in any case and numeric strings, and throws
                ' InvalidCastException for other text. The setter always writes "True" or "False".
                If (myWellUse Is Nothing) OrElse ("".Equals(myWellUse)) Then
                    Return False
                Else
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal Value As Boolean)
                myWellUse = CStr(Value)
            End Set
        End Property

        ''' <summary>編集中、保存済み、あるいは編集済みを示します</summary>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Deleted is deliberately absent, so a deleted entry no longer counts as an entry,
            ' while a saved, unchanged entry does.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>編集済みであることを示します</summary>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Unlike IsEntry, this list includes Deleted and leaves out Registered, so it answers
            ' whether the entry has a change recorded against it rather than whether it exists.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            ' Both error states count, including the duplicate-number error.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' この宛先番号は存在するか返します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which is harmless because both only read EditFlag. A
            ' NotRegistered or Deleted entry reports False, while an entry in an error state still
            ' counts as existing.
            Return Me.IsEntry() Or Me.IsError()
        End Function

        ''' <summary>
        ''' この宛先番号は送信モードがボックスタイプか返します。
        ''' Email, Fax, Ifax, IPAddressFax, Abbr, GroupAbbr, UniversalSend, None, NotRegisteredは除く。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendModeTypeBox() As Boolean

            ' Three send modes count as box types: Box, BoxBody and BoxFiery. Any other mode,
            ' including an unrecognised string, gives False.
            Select Case Me.WhatIsMySendMode()
                Case SendModeType.Box, SendModeType.BoxBody, SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 私はどんな送信モードですか
        ''' </summary>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As SendModeType

            ' The match is exact and case-sensitive, so "email" does not match "Email". Under VB
            ' string comparison, a Nothing send mode equals "", so it maps to NotRegistered. A
            ' value that matches none of the cases leaves the Select without a Return, and the
            ' function yields SendModeType's zero value.
            Select Case Me.SendConfiguration.AddressInfo.SendMode
                Case "Email" : Return SendModeType.Email
                Case "Ftp" : Return SendModeType.Ftp
                Case "Smb" : Return SendModeType.Smb
                Case "Fax" : Return SendModeType.Fax
                Case "Box" : Return SendModeType.Box
                Case "Ifax" : Return SendModeType.Ifax
                Case "Abbr" : Return SendModeType.Abbr
                Case "GroupAbbr" : Return SendModeType.GroupAbbr
                Case "UniversalSend" : Return SendModeType.UniversalSend
                Case "None" : Return SendModeType.None
                Case "" : Return SendModeType.NotRegistered
                Case "BoxBody" : Return SendModeType.BoxBody
                Case "BoxFiery" : Return SendModeType.BoxFiery
                Case "SipFax" : Return SendModeType.SipFax
                Case "IPAddressFax" : Return SendModeType.IPAddressFax
                Case "WebDav" : Return SendModeType.WebDav
            End Select

        End Function

        ''' <summary>
        ''' 私はどんな送信グループですか
        ''' </summary>
        ''' <remarks></remarks>
        Public Function WhatIsMySendGroup() As SendGroupType

            ' Unlike WhatIsMySendMode, this has an explicit fallback: any group other than "Scan"
            ' or "Fax", including "", gives DoNotCare.
            Select Case Me.SendConfiguration.SendGroup
                Case "Scan" : Return SendGroupType.Scan
                Case "Fax" : Return SendGroupType.Fax
            End Select

            Return SendGroupType.DoNotCare

        End Function

        ''' <summary>
        ''' 私の送信グループはスキャンですか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupScan() As Boolean

            ' This is true only when the group string is exactly "Scan".
            If WhatIsMySendGroup() = SendGroupType.Scan Then Return True
            Return False

        End Function

        ''' <summary>
        ''' 私の送信グループはFaxですか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsSendGroupFax() As Boolean

            ' This is true only when the group string is exactly "Fax".
            If WhatIsMySendGroup() = SendGroupType.Fax Then Return True
            Return False

        End Function

        ''' <summary>
        ''' 適用機種タイプは何ですか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType

            ' Only "Monochrome" and "Color" are mapped. Any other model value falls out of the
            ' Select and returns TargetModelType's zero value.
            Select Case Me.FaxConfiguration.NetworkFaxMode.Model '適用機種タイプは何ですか
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select

        End Function

        ''' <summary>
        ''' Defaults to "Public", the same value SetDefault restores. It is serialized, copied and
        ''' compared like the other text fields.
        ''' </summary>
        Private myAddressKind As String = "Public"
        ''' <summary>宛先種別</summary>
        Public Property AddressKind() As String

            Get
                Return Me.myAddressKind
            End Get
            Set(ByVal Value As String)
                Me.myAddressKind = Value
            End Set

        End Property

        ''' <summary>
        ''' The two link flags are runtime-only: they are not serialized, copied, compared or reset
        ''' by SetDefault, so code outside this class must set them.
        ''' </summary>
        Private m_IsLinkedToTsi As Boolean
        Private m_IsLinkedToForward As Boolean

        ''' <summary>
        ''' TSIにリンクしている場合True
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToTsi = Value
            End Set
        End Property

        ''' <summary>
        ''' 機器認証転送設定にリンクしている場合True
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal Value As Boolean)
                m_IsLinkedToForward = Value
            End Set
        End Property

    End Class
End Namespace
