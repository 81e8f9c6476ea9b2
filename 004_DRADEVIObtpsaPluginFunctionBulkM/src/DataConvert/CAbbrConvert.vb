' Converts CAbbr address entries from the V3.0 and V3.2 data-object models into the V3.0B model.
' Each public list method walks its source collection in order and passes every entry to the
' private overload of the same name for that source type. That overload builds a fresh V3.0B
' record, resets it with SetDefault(True), and copies the fields shared by all entries. It then
' copies only the address and fax-capability block that matches the entry's WhatIsMySendMode. The
' two paths match line for line, except that the V3.2 path also carries a WebDav block, and no
' state is kept between calls.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address

Namespace DataConvert
    ''' <summary>
    ''' Holds only Shared functions and no fields. The compiler picks each overload from the
    ''' argument's declared type, so a V3.2 collection reaches the V3.2 per-entry converter and
    ''' never the V3.0 one.
    ''' </summary>
    Public Class CAbbrConvert


        ''' <summary>
        ''' v32 -> v30B のデータコンバート 一覧
        ''' </summary>
        Public Shared Function v32ToV30B(ByVal v32List As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As CAbbrCollection

            '変換前のデータがない場合 空のデータを返す
            Dim v30B_List As New CAbbrCollection

            ' Each source entry produces exactly one output entry in the same position, with no
            ' filtering or merging of duplicate AbbrNo values. For example, a V3.2 list of 3
            ' entries yields a V3.0B list of 3, whose second item comes from the second source
            ' item. The call below resolves to the private per-entry overload because its argument
            ' is a single CAbbr.
            For Each v32_abbr As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In v32List
                '専用データクラスにインスタンス作成
                Dim v30B_AbbrList As CAbbr = v32ToV30B(v32_abbr)
                'データリストへ追加
                v30B_List.Add(v30B_AbbrList)
            Next

            ' An empty source yields this new, empty collection rather than Nothing, so callers
            ' can enumerate the result without a null check.
            Return v30B_List
        End Function

        ''' <summary>
        ''' v30 -> v30B のデータコンバート 一覧
        ''' </summary>
        Public Shared Function v30ToV30B(ByVal v30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As CAbbrCollection

            '変換前のデータがない場合 空のデータを返す
            Dim v30B_List As New CAbbrCollection

            ' Same one-to-one, order-keeping walk as the V3.2 list method, but each entry goes
            ' through the V3.0 per-entry overload, which has no WebDav branch.
            For Each abbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In v30List
                '専用データクラスにインスタンス作成
                Dim v30B_AbbrList As CAbbr = v30ToV30B(abbr)
                'データリストへ追加
                v30B_List.Add(v30B_AbbrList)
            Next

            Return v30B_List
        End Function

        ''' <summary>
        ''' v30->v30Bのデータコンバート
        ''' </summary>
        ''' <param name="v30Data">変換するデータ</param>
        ''' <returns>v30Bのデータ</returns>
        Private Shared Function v30ToV30B(ByVal v30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAbbr

            '専用データクラスにインスタンス作成
            Dim v30B_record As New CAbbr
            ' SetDefault(True) runs before any copy, so every field assigned below overwrites what
            ' it set. Each field that no line below assigns, such as the address blocks of the
            ' send modes not matched, keeps whatever SetDefault left.
            v30B_record.SetDefault(True)

            ' Identity and usage fields are copied for every entry regardless of send mode. AbbrNo
            ' is assigned as-is, so the output keeps the source numbering, gaps and duplicates
            ' included.
            v30B_record.AbbrNo = v30Data.AbbrNo
            v30B_record.EnableCommunicationSetting = v30Data.EnableCommunicationSetting
            v30B_record.Name = v30Data.Name
            v30B_record.SearchKey = v30Data.SearchKey
            v30B_record.WellUse = v30Data.WellUse
            ' These send settings are shared by all send modes. SendMode itself is copied, but the
            ' branch chosen below is selected by the source's WhatIsMySendMode, not by reading
            ' this assigned value.
            v30B_record.SendConfiguration.AddressInfo.SendMode = v30Data.SendConfiguration.AddressInfo.SendMode
            v30B_record.SendConfiguration.SendGroup = v30Data.SendConfiguration.SendGroup
            v30B_record.SendConfiguration.EmailInfo.ContentsNo = v30Data.SendConfiguration.EmailInfo.ContentsNo
            v30B_record.SendConfiguration.EmailInfo.SubjectNo = v30Data.SendConfiguration.EmailInfo.SubjectNo
            v30B_record.SendConfiguration.NotificationMode.EmailMode.ToInfo = v30Data.SendConfiguration.NotificationMode.EmailMode.ToInfo
            v30B_record.SendConfiguration.NotificationMode.Notification = v30Data.SendConfiguration.NotificationMode.Notification
            v30B_record.SendConfiguration.TargetAddressType = v30Data.SendConfiguration.TargetAddressType
            ' The FaxCommonMode settings are copied for every entry, even one whose send mode is
            ' Email or Smb, so a non-fax entry still carries its source fax settings.
            v30B_record.FaxConfiguration.FaxCommonMode.Check = v30Data.FaxConfiguration.FaxCommonMode.Check
            v30B_record.FaxConfiguration.FaxCommonMode.CommLine.AutoInfo = v30Data.FaxConfiguration.FaxCommonMode.CommLine.AutoInfo
            v30B_record.FaxConfiguration.FaxCommonMode.CommLine.CommLine = v30Data.FaxConfiguration.FaxCommonMode.CommLine.CommLine
            v30B_record.FaxConfiguration.FaxCommonMode.CommLine.Line = v30Data.FaxConfiguration.FaxCommonMode.CommLine.Line
            v30B_record.FaxConfiguration.FaxCommonMode.Ecm = v30Data.FaxConfiguration.FaxCommonMode.Ecm
            v30B_record.FaxConfiguration.FaxCommonMode.FaxCapability = v30Data.FaxConfiguration.FaxCommonMode.FaxCapability
            v30B_record.FaxConfiguration.FaxCommonMode.InOutSide.Enable = v30Data.FaxConfiguration.FaxCommonMode.InOutSide.Enable
            v30B_record.FaxConfiguration.FaxCommonMode.InOutSide.Side = v30Data.FaxConfiguration.FaxCommonMode.InOutSide.Side
            v30B_record.FaxConfiguration.FaxCommonMode.NumberOfOriginal = v30Data.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            v30B_record.FaxConfiguration.FaxCommonMode.Overseas = v30Data.FaxConfiguration.FaxCommonMode.Overseas
            v30B_record.FaxConfiguration.FaxCommonMode.V34Modem = v30Data.FaxConfiguration.FaxCommonMode.V34Modem

            ' Only the block for the entry's own send mode is copied. For example, an Ftp entry
            ' gets its eight FtpServerMode fields, while its Smb, Fax and other blocks stay at
            ' their SetDefault values.
            Select Case v30Data.WhatIsMySendMode
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.Email
                    ' An Email destination needs only AddressInfo.EmailMode.ToInfo; the
                    ' notification ToInfo was already copied above for all modes.
                    v30B_record.SendConfiguration.AddressInfo.EmailMode.ToInfo = v30Data.SendConfiguration.AddressInfo.EmailMode.ToInfo
                ' A box destination keeps its target in BoxMode (the V3.0 and V3.2 send modes name no user or template box).
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.Box
                    v30B_record.SendConfiguration.AddressInfo.BoxMode.BoxID = v30Data.SendConfiguration.AddressInfo.BoxMode.BoxID
                    v30B_record.SendConfiguration.AddressInfo.BoxMode.Name = v30Data.SendConfiguration.AddressInfo.BoxMode.Name
                ' A plain fax destination copies only the phone number; its transmission options
                ' come from the FaxCommonMode copies above.
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.Fax
                    v30B_record.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = v30Data.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                ' FTP address, credentials, port, proxy and passive flags are assigned field by
                ' field with no checks or defaulting, so empty or zero source values reach the
                ' V3.0B record unchanged.
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.Ftp
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Address = v30Data.SendConfiguration.AddressInfo.FtpServerMode.Address
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Anonymous = v30Data.SendConfiguration.AddressInfo.FtpServerMode.Anonymous
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Folder = v30Data.SendConfiguration.AddressInfo.FtpServerMode.Folder
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Passive = v30Data.SendConfiguration.AddressInfo.FtpServerMode.Passive
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Password = v30Data.SendConfiguration.AddressInfo.FtpServerMode.Password
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.PortNo = v30Data.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Proxy = v30Data.SendConfiguration.AddressInfo.FtpServerMode.Proxy
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.User = v30Data.SendConfiguration.AddressInfo.FtpServerMode.User
                ' Ifax is the only mode that writes into both SendConfiguration and
                ' FaxConfiguration.IfaxMode. A non-Ifax entry's IfaxMode capabilities are never
                ' copied.
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.Ifax
                    v30B_record.SendConfiguration.AddressInfo.IfaxMode.ToInfo = v30Data.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    ' This branch copies fourteen fields in all: the ToInfo above, the
                    ' IfaxCapability flag, four compression flags, three original widths and five
                    ' resolutions. A capability added to the model needs a line here and in the
                    ' matching V3.2 branch.
                    v30B_record.FaxConfiguration.IfaxMode.Capability.IfaxCapability = v30Data.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                    v30B_record.FaxConfiguration.IfaxMode.Capability.Compression.Jbig = v30Data.FaxConfiguration.IfaxMode.Capability.Compression.Jbig
                    v30B_record.FaxConfiguration.IfaxMode.Capability.Compression.Mh = v30Data.FaxConfiguration.IfaxMode.Capability.Compression.Mh
                    v30B_record.FaxConfiguration.IfaxMode.Capability.Compression.Mmr = v30Data.FaxConfiguration.IfaxMode.Capability.Compression.Mmr
                    v30B_record.FaxConfiguration.IfaxMode.Capability.Compression.Mr = v30Data.FaxConfiguration.IfaxMode.Capability.Compression.Mr
                    v30B_record.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1 = v30Data.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1
                    v30B_record.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2 = v30Data.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2
                    v30B_record.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3 = v30Data.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100 = v30Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200 = v30Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300 = v30Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400 = v30Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = v30Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600
                ' IpAddressFax and SipFax both use FaxConfiguration.NetworkFaxMode.Model, so each
                ' branch copies it alongside its own address fields: host and port here, or phone
                ' number for SipFax.
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.IpAddressFax
                    v30B_record.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = v30Data.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                    v30B_record.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = v30Data.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    v30B_record.FaxConfiguration.NetworkFaxMode.Model = v30Data.FaxConfiguration.NetworkFaxMode.Model
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.SipFax
                    v30B_record.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = v30Data.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    v30B_record.FaxConfiguration.NetworkFaxMode.Model = v30Data.FaxConfiguration.NetworkFaxMode.Model
                ' SMB carries host, folder, user and password; unlike the FTP branch, no port or
                ' proxy is copied here.
                Case v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.Smb
                    v30B_record.SendConfiguration.AddressInfo.SmbMode.Folder = v30Data.SendConfiguration.AddressInfo.SmbMode.Folder
                    v30B_record.SendConfiguration.AddressInfo.SmbMode.Host = v30Data.SendConfiguration.AddressInfo.SmbMode.Host
                    v30B_record.SendConfiguration.AddressInfo.SmbMode.Password = v30Data.SendConfiguration.AddressInfo.SmbMode.Password
                    v30B_record.SendConfiguration.AddressInfo.SmbMode.User = v30Data.SendConfiguration.AddressInfo.SmbMode.User
                ' A send mode without a branch above copies no mode-specific block. The entry is
                ' still returned with the common fields, so it is never dropped from the list.
                Case Else
            End Select

            Return v30B_record
        End Function

        ''' <summary>
        ''' v32->v30Bのデータコンバート
        ''' </summary>
        ''' <param name="v32Data">変換するデータ</param>
        ''' <returns>v30Bのデータ</returns>
        Private Shared Function v32ToV30B(ByVal v32Data As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.CAbbr

            '専用データクラスにインスタンス作成
            Dim v30B_record As New CAbbr
            ' Same reset-then-copy order as the V3.0 converter. The V3.2 record exposes the same
            ' property paths, so the common copies below mirror that method line for line.
            v30B_record.SetDefault(True)

            ' Identity fields are copied before any mode-specific data, so even an entry with an
            ' unmatched send mode keeps its AbbrNo, Name and SearchKey.
            v30B_record.AbbrNo = v32Data.AbbrNo
            v30B_record.EnableCommunicationSetting = v32Data.EnableCommunicationSetting
            v30B_record.Name = v32Data.Name
            v30B_record.SearchKey = v32Data.SearchKey
            v30B_record.WellUse = v32Data.WellUse
            v30B_record.SendConfiguration.AddressInfo.SendMode = v32Data.SendConfiguration.AddressInfo.SendMode
            v30B_record.SendConfiguration.SendGroup = v32Data.SendConfiguration.SendGroup
            v30B_record.SendConfiguration.EmailInfo.ContentsNo = v32Data.SendConfiguration.EmailInfo.ContentsNo
            v30B_record.SendConfiguration.EmailInfo.SubjectNo = v32Data.SendConfiguration.EmailInfo.SubjectNo
            v30B_record.SendConfiguration.NotificationMode.EmailMode.ToInfo = v32Data.SendConfiguration.NotificationMode.EmailMode.ToInfo
            v30B_record.SendConfiguration.NotificationMode.Notification = v32Data.SendConfiguration.NotificationMode.Notification
            v30B_record.SendConfiguration.TargetAddressType = v32Data.SendConfiguration.TargetAddressType
            ' FaxCommonMode is copied for every V3.2 entry, fax or not, exactly as in the V3.0
            ' path.
            v30B_record.FaxConfiguration.FaxCommonMode.Check = v32Data.FaxConfiguration.FaxCommonMode.Check
            v30B_record.FaxConfiguration.FaxCommonMode.CommLine.AutoInfo = v32Data.FaxConfiguration.FaxCommonMode.CommLine.AutoInfo
            v30B_record.FaxConfiguration.FaxCommonMode.CommLine.CommLine = v32Data.FaxConfiguration.FaxCommonMode.CommLine.CommLine
            v30B_record.FaxConfiguration.FaxCommonMode.CommLine.Line = v32Data.FaxConfiguration.FaxCommonMode.CommLine.Line
            v30B_record.FaxConfiguration.FaxCommonMode.Ecm = v32Data.FaxConfiguration.FaxCommonMode.Ecm
            v30B_record.FaxConfiguration.FaxCommonMode.FaxCapability = v32Data.FaxConfiguration.FaxCommonMode.FaxCapability
            v30B_record.FaxConfiguration.FaxCommonMode.InOutSide.Enable = v32Data.FaxConfiguration.FaxCommonMode.InOutSide.Enable
            v30B_record.FaxConfiguration.FaxCommonMode.InOutSide.Side = v32Data.FaxConfiguration.FaxCommonMode.InOutSide.Side
            v30B_record.FaxConfiguration.FaxCommonMode.NumberOfOriginal = v32Data.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            v30B_record.FaxConfiguration.FaxCommonMode.Overseas = v32Data.FaxConfiguration.FaxCommonMode.Overseas
            v30B_record.FaxConfiguration.FaxCommonMode.V34Modem = v32Data.FaxConfiguration.FaxCommonMode.V34Modem

            ' The branches match the V3.0 converter one for one, apart from the Webdav case. An
            ' edit to a shared branch must be repeated there for both sources to convert alike.
            Select Case v32Data.WhatIsMySendMode
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.Email
                    v30B_record.SendConfiguration.AddressInfo.EmailMode.ToInfo = v32Data.SendConfiguration.AddressInfo.EmailMode.ToInfo
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.Box
                    v30B_record.SendConfiguration.AddressInfo.BoxMode.BoxID = v32Data.SendConfiguration.AddressInfo.BoxMode.BoxID
                    v30B_record.SendConfiguration.AddressInfo.BoxMode.Name = v32Data.SendConfiguration.AddressInfo.BoxMode.Name
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.Fax
                    v30B_record.SendConfiguration.AddressInfo.FaxMode.PhoneNumber = v32Data.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.Ftp
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Address = v32Data.SendConfiguration.AddressInfo.FtpServerMode.Address
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Anonymous = v32Data.SendConfiguration.AddressInfo.FtpServerMode.Anonymous
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Folder = v32Data.SendConfiguration.AddressInfo.FtpServerMode.Folder
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Passive = v32Data.SendConfiguration.AddressInfo.FtpServerMode.Passive
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Password = v32Data.SendConfiguration.AddressInfo.FtpServerMode.Password
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.PortNo = v32Data.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.Proxy = v32Data.SendConfiguration.AddressInfo.FtpServerMode.Proxy
                    v30B_record.SendConfiguration.AddressInfo.FtpServerMode.User = v32Data.SendConfiguration.AddressInfo.FtpServerMode.User
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.Ifax
                    v30B_record.SendConfiguration.AddressInfo.IfaxMode.ToInfo = v32Data.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    v30B_record.FaxConfiguration.IfaxMode.Capability.IfaxCapability = v32Data.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                    v30B_record.FaxConfiguration.IfaxMode.Capability.Compression.Jbig = v32Data.FaxConfiguration.IfaxMode.Capability.Compression.Jbig
                    v30B_record.FaxConfiguration.IfaxMode.Capability.Compression.Mh = v32Data.FaxConfiguration.IfaxMode.Capability.Compression.Mh
                    v30B_record.FaxConfiguration.IfaxMode.Capability.Compression.Mmr = v32Data.FaxConfiguration.IfaxMode.Capability.Compression.Mmr
                    v30B_record.FaxConfiguration.IfaxMode.Capability.Compression.Mr = v32Data.FaxConfiguration.IfaxMode.Capability.Compression.Mr
                    v30B_record.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1 = v32Data.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1
                    v30B_record.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2 = v32Data.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2
                    v30B_record.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3 = v32Data.FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100 = v32Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200 = v32Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300 = v32Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400 = v32Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400
                    v30B_record.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = v32Data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600
                ' Host and PortNo are assigned without range checks, so a zero or out-of-range
                ' port from the source passes through unchanged.
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.IpAddressFax
                    v30B_record.SendConfiguration.AddressInfo.IPAddressFaxMode.Host = v32Data.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                    v30B_record.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = v32Data.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    v30B_record.FaxConfiguration.NetworkFaxMode.Model = v32Data.FaxConfiguration.NetworkFaxMode.Model
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.SipFax
                    v30B_record.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = v32Data.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    v30B_record.FaxConfiguration.NetworkFaxMode.Model = v32Data.FaxConfiguration.NetworkFaxMode.Model
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.Smb
                    v30B_record.SendConfiguration.AddressInfo.SmbMode.Folder = v32Data.SendConfiguration.AddressInfo.SmbMode.Folder
                    v30B_record.SendConfiguration.AddressInfo.SmbMode.Host = v32Data.SendConfiguration.AddressInfo.SmbMode.Host
                    v30B_record.SendConfiguration.AddressInfo.SmbMode.Password = v32Data.SendConfiguration.AddressInfo.SmbMode.Password
                    v30B_record.SendConfiguration.AddressInfo.SmbMode.User = v32Data.SendConfiguration.AddressInfo.SmbMode.User
                ' WebDav exists only in this converter. Its seven fields (address, folder, user,
                ' password, port, proxy and SSL flag) are copied into the V3.0B WebDavMode block,
                ' which the V3.0 path never fills.
                Case v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.Webdav
                    v30B_record.SendConfiguration.AddressInfo.WebDavMode.Address = v32Data.SendConfiguration.AddressInfo.WebDavMode.Address
                    v30B_record.SendConfiguration.AddressInfo.WebDavMode.Folder = v32Data.SendConfiguration.AddressInfo.WebDavMode.Folder
                    v30B_record.SendConfiguration.AddressInfo.WebDavMode.Password = v32Data.SendConfiguration.AddressInfo.WebDavMode.Password
                    v30B_record.SendConfiguration.AddressInfo.WebDavMode.User = v32Data.SendConfiguration.AddressInfo.WebDavMode.User
                    v30B_record.SendConfiguration.AddressInfo.WebDavMode.PortNo = v32Data.SendConfiguration.AddressInfo.WebDavMode.PortNo
                    v30B_record.SendConfiguration.AddressInfo.WebDavMode.Proxy = v32Data.SendConfiguration.AddressInfo.WebDavMode.Proxy
                    v30B_record.SendConfiguration.AddressInfo.WebDavMode.Ssl = v32Data.SendConfiguration.AddressInfo.WebDavMode.Ssl
                ' Unmatched V3.2 send modes fall through with only the common fields set, as in
                ' the V3.0 path.
                Case Else
            End Select

            Return v30B_record
        End Function


    End Class
End Namespace
