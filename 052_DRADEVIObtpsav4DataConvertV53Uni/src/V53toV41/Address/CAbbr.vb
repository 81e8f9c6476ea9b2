' Converts address-book abbreviation entries from the V53 data objects into V41 data objects.
' ConvertItem does the field-by-field mapping of one entry, and the two collection paths use it
' differently. CreateCollection builds a fresh V41 list from every V53 entry that passes the
' send-mode filter. MoveCollection instead writes converted entries over existing V41 slots that
' are flagged as appended or modified, starting at a given index. The reflection-based Convert
' overloads are a separate path: they start from a defaulted V41 entry, hand both objects to
' CTransferByReflection, and then set the edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.Common
Namespace V53toV41.Address
    ''' <summary>
    ''' Holds only shared functions and no instance state, so each call works only on the
    ''' collections and entries passed to it.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Returns a new V41 collection holding one converted entry per V53 entry that
        ''' IsEnableSendMode accepts, in the source order. Entries whose send mode is FTP, SMB or
        ''' WebDAV produce no output, so the result can be shorter than sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection

            ' The list is created before the loop, so an empty sourceList, or one made only of
            ' excluded send modes, returns an empty collection rather than Nothing.
            Dim list As New DataObjectV41.Device.Address.CAbbrCollection

            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList

                ' ネットワークフォルダ宛先は移行対象から除外する
                If IsEnableSendMode(source) = False Then
                    ' Skipping here keeps excluded entries out of the result entirely, so output
                    ' positions do not line up with source positions. For example, sources [Email,
                    ' FTP, Fax] give a two-item list [Email, Fax].
                    Continue For
                End If

                ' Passing Nothing as dest makes ConvertItem create a new V41 entry, so every item
                ' added here is a fresh object and no existing V41 data is reused.
                list.Add(CAbbr.ConvertItem(source, Nothing))
            Next

            ' The caller takes ownership of this new collection; sourceList is only read.
            Return list
        End Function

        ''' <summary>
        ''' Overwrites V41 entries already in destList with converted V53 entries. First it collects
        ''' the indexes from intStartIndex onward whose EditFlag is Appended or Modified. Then it
        ''' pairs each qualifying source entry, in order, with one of those indexes. The return
        ''' value is how many slots were written. Entries are filled in place, and the list itself
        ''' is neither grown nor shrunk.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As DataObjectV41.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Starts as Nothing and is grown one element at a time with ReDim Preserve, so after
            ' the scan it holds exactly intCommitCount indexes in ascending order.
            Dim intDeleteIndexList() As Integer = Nothing
            ' Counts the slots filled so far. It is also the position in intDeleteIndexList of the
            ' next slot to fill, and it becomes the return value.
            Dim intIndex As Integer = 0
            ' Number of destination slots available for overwriting; it is also the next free
            ' position in intDeleteIndexList while that list is being built.
            Dim intCommitCount As Integer = 0

            ' When intStartIndex is past the last index of destList, nothing is written and 0
            ' is returned.
            If intStartIndex < destList.Count Then

                ' Scans from intStartIndex to the end of destList inclusive. Entries before
                ' intStartIndex are never considered, whatever their flag.
                For i As Integer = intStartIndex To destList.Count - 1

                    ' Only Appended and Modified destination entries become slots. Any other flag
                    ' value leaves that index out, and the entry there keeps its current contents.
                    Select Case destList(i).EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Valueに添字の値をセットする
                            ReDim Preserve intDeleteIndexList(intCommitCount)
                            ' Example: destList has 5 entries, intStartIndex is 2, and the flags
                            ' at 2, 3 and 4 are Appended, something else, and Modified.
                            ' intDeleteIndexList becomes {2, 4} and intCommitCount becomes 2.
                            intDeleteIndexList(intCommitCount) = i
                            intCommitCount += 1
                    End Select
                Next

                ' With no eligible slot, sourceList is not read at all and the function returns 0.
                If intCommitCount > 0 Then

                    ' Walks the source entries in collection order. The first qualifying source
                    ' fills the lowest collected index, the second fills the next, and so on.
                    For Each source As DataObjectV53.Device.Address.CAbbr In sourceList

                        ' Deleted source entries count as qualifying here too, as long as their
                        ' send mode is allowed, so they also consume a destination slot. Source
                        ' entries with any other flag are passed over.
                        Select Case source.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Applies the same send-mode filter as CreateCollection, so FTP,
                                ' SMB and WebDAV source entries never overwrite a destination
                                ' slot.
                                If IsEnableSendMode(source) = True Then
                                    ' The n-th qualifying source entry overwrites the n-th
                                    ' collected slot in place. Once intCommitCount slots are
                                    ' filled, the loop stops and the rest are not moved.
                                    If intIndex >= intCommitCount Then Exit For
                                    ' Because the destination entry is not Nothing, ConvertItem
                                    ' writes into that existing V41 object instead of creating
                                    ' one. Continuing the earlier example: the first qualifying
                                    ' source fills destList(2), and the second fills destList(4).
                                    CAbbr.ConvertItem(source, destList(intDeleteIndexList(intIndex)))
                                    ' Advances to the next collected slot. When this reaches
                                    ' intCommitCount, the check above ends the loop on the next
                                    ' qualifying source.
                                    intIndex += 1
                                End If
                        End Select

                    Next
                End If

            End If

            ' Returns how many slots were overwritten. This is the smaller of the collected slot
            ' count and the number of qualifying source entries. For example, 2 slots with 3
            ' qualifying sources returns 2; 2 slots with 1 qualifying source returns 1, leaving
            ' the second slot untouched.
            Return intIndex

        End Function

        ''' <summary>
        ''' Decides whether a V53 entry may be migrated: True for every send mode except the three
        ''' network-folder modes listed below. Both collection methods use it, while the Convert
        ''' overloads and ConvertItem itself do not apply it.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean
            ' The send mode comes from the entry's own WhatIsMySendMode method, so the decision
            ' rests only on what that method reports for this entry.
            Select Case source.WhatIsMySendMode()

                ' ネットワークフォルダ宛先は移行対象から除外する
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.FTP, _
                    DataObjectV53.Device.Common.CEnumDefine.SendModeType.SMB, _
                    DataObjectV53.Device.Common.CEnumDefine.SendModeType.WebDAV
                    ' FTP, SMB and WebDAV destinations are the ones rejected, which drops them
                    ' from CreateCollection and stops them from filling slots in MoveCollection.
                    Return False

                Case Else
                    ' Any other send mode is accepted, including values not listed in the Case
                    ' above, so a newly added mode is migrated by default.
                    Return True

            End Select
        End Function

        ''' <summary>
        ''' 1項目分の変換を行います
        ''' </summary>
        ''' <param name="source">元データ</param>
        ''' <param name="dest">移行先データ：空の場合はNothing</param>
        ''' <returns>移行先項目 dest 参照</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV41.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr
            ' 移行元
            '      CAbbr(省略可)--
            '                    |-Reference:CAbbrNo
            '                    |-* Key(string)                              ->N/A
            '                    |-* AbbrNo(string)                           ->AbbrNo
            '                    |-* Name(string)                             ->Name
            '                    |-* SearchKey(string)                        ->SearchKey
            '                    |-* IsWellUse(boolean)                       ->IsWellUse
            '                    |-* ReferLicence:CReferLicence(省略不可)--
            '                                                              |-* UseReferLicence(string)      ->UseReferLicence
            '                                                              |-* ReferGroupNo(string)         ->ReferGroupNo
            '                                                              |-* ReferPossibleLevel(string)   ->ReferPossibleLevel
            '                    |-* EnableCommunicationSetting(boolean)      ->EnableCommunicationSetting
            '                    |-* SendConfiguration:CSendConfiguration(省略不可)--
            '                                                                     |-Reference:CAbbrNo
            '                                                                     |-* AddressType(string)          ->None
            '                                                                     |-Reference:TargetAddressType
            '                                                                     |-* SendGroup(boolean)           ->SendGroup
            '                                                                     |-Reference:EmailInfo
            '                                                                     |-Reference:WebDavMode
            '                                                                     |-Reference:SambaMode
            '                                                                     |-* NotificationMode:CNotificationMode(省略可)--
            '                                                                                                               |-Reference:ToInfo
            '                                                                                                               |-Reference:Group
            '                                                                                                               |-Reference:FileIndex
            '                                                                                                               |-Reference:Reserve1
            '                                                                                                               |-* IsNotification(boolean)      ->IsNotification
            '                                               (非参照属性として再定義する)                                    |-* EmailMode:CEmailMode(省略可)--
            '                                                                                                                                 |-Reference:ToInfo
            '                                                                                                                                 |-Reference:FileIndex
            '                                                                                                                                 |-Reference:Reserve1
            '                                                                                                                                 |-* ToInfo:CToInfo(省略可)--
            '                                                                                                                                                      |-* (IToInfo)SendMode(string)  ->SendMode
            '                                                                                                                                                      |-* (IToInfo)SendGroup(boolean) N/A
            '                                                                                                                                                      |-* Key(string)                N/A'GroupAbbRno+AbbrNo相当
            '                                                                                                                                                      |-* Name(string)               N/A
            '                    |-Reference:EmailInfo
            '                    |-Reference:WebDavMode
            '                    |-Reference:SambaMode
            '                    |-* AddressInfo:CAddressInfo(?)             ->Defined by AddressType
            '                    |-* SmimeSetting:CSmimeSetting(省略可)        ->SmimeSetting
            '                    |-* SmimeData                                 ->SmimeData
            '移行先
            '      CAbbr(省略可)--
            '                    |-Reference:CAbbrNo
            '                    |-* Key(string)                              ->N/A
            '                    |-* AbbrNo(string)                           ->AbbrNo
            '                    |-* Name(string)                             ->Name
            '                    |-* SearchKey(string)                        ->SearchKey
            '                    |-* IsWellUse(boolean)                       ->IsWellUse
            '                    |-* ReferLicence:CReferLicence(省略不可)--
            '                                                              |-* UseReferLicence(string)      ->UseReferLicence
            '                                                              |-* ReferGroupNo(string)         ->ReferGroupNo
            '                                                              |-* ReferPossibleLevel(string)   ->ReferPossibleLevel
            '                    |-* EnableCommunicationSetting(boolean)      ->EnableCommunicationSetting
            '                    |-* SendConfiguration:CSendConfiguration(省略不可)--
            '                                                                     |-Reference:CAbbrNo
            '                                                                     |-* AddressType(string)          ->None
            '                                                                     |-Reference:TargetAddressType
            '                                                                     |-* SendGroup(boolean)           ->SendGroup
            '                                                                     |-Reference:EmailInfo
            '                                                                     |-Reference:WebDavMode
            '                                                                     |-Reference:SambaMode
            '                                                                     |-* NotificationMode:CNotificationMode(省略可)--
            '                                                                                                               |-Reference:ToInfo
            '                                                                                                               |-Reference:Group
            '                                                                                                               |-Reference:FileIndex
            '                                                                                                               |-Reference:Reserve1
            '                                                                                                               |-* IsNotification(boolean)      ->IsNotification
            '                                                                                                               |-* EmailMode:CEmailMode(省略可)--
            '                                                                                                                                                |-Reference:ToInfo
            '                                                                                                                                                |-Reference:FileIndex
            '                                                                                                                                                |-Reference:Reserve1
            '                                                                                                                                                |-* ToInfo:List<CToInfo>(省略可)--
            '                                                                                                                                                                               |-* (IToInfo)SendMode(string)  ->SendMode
            '                                                                                                                                                                               |-* (IToInfo)SendGroup(boolean) N/A
            '                                                                                                                                                                               |-* Key(string)                N/A'GroupAbbRno+AbbrNo相当
            '                                                                                                                                                                               |-* Name(string)               N/A
            '                                                                                                               |-* (new item)FtpServerMode:CFtpServerMode(省略可)--
            '                                                                                                                                                         |-Reference:AddressUserInfo
            '                                                                                                                                                         |-* User(string)
            '                                                                                                                                                         |-* Password(string)
            '                                                                                                                                                         |-* Folder(stirng)
            '                                                                                                                                                         |-* Address(string)
            '                                                                                                                                                         |-* PortNo(stirng)
            '                                                                                                                                                         |-* IsProxy(boolean)
            '                                                                                                                                                         |-* IsAnonymous(boolean)
            '                                                                                                                                                         |-Reference:IsPassive
            '                                                                                                               |-* (new item)SmbMode:CSmbMode(省略可)--
            '                                                                                                                                                         |-Reference:AddressUserInfo
            '                                                                                                                                                         |-* Host(string)
            '                                                                                                                                                         |-* User(stirng)
            '                                                                                                                                                         |-* Password(stirng)
            '                                                                                                                                                         |-* Folder(stirng)
            '                                                                                                               |-* (new item)BoxMode:CBoxMode(省略可)--
            '                                                                                                                                                          |-Refernece:Name
            '                                                                                                                                                          |-* BoxID(string)
            '                                                                                                               |-* (new item)FaxMode:CFaxMode(省略可)--
            '                                                                                                                                                          |-* PhoneNumber(string)
            '                                                                                                                                                          |-Reference:SubaddressTransmission
            '                                                                                                               |-* (new item)SipFaxMode:CSipFaxMode(省略可)--
            '                                                                                                                                                             |-* PhoneNumber(string)
            '                    |-Reference:EmailInfo
            '                    |-Reference:WebDavMode
            '                    |-Reference:SambaMode
            '                    |-* AddressInfo:CAddressInfo(?)             ->Defined by AddressType
            '                    |-* SmimeSetting:CSmimeSetting(省略可)        ->SmimeSetting
            '                    |-* SmimeData                                 ->SmimeData

            ' Nothing なら新規作成
            If dest Is Nothing Then
                ' When called with Nothing, a new V41 entry is created and, because dest is ByRef,
                ' it is also handed back to the caller's variable. When called with an existing
                ' entry, that entry is updated in place. Any field this method does not assign
                ' keeps whatever value the existing entry already had.
                dest = New DataObjectV41.Device.Address.CAbbr()
            End If

            ' ショートカット
            Dim target As DataObjectV41.Device.Address.CAbbr = dest

            ' 3) 本項目
            target.AbbrNo = source.AbbrNo
            ' Identity and search fields are copied across unchanged.
            target.Name = source.Name
            target.SearchKey = source.SearchKey
            ' IsWellUse is copied as-is. Nothing here depends on it, but it decides nothing else
            ' in this method.
            target.IsWellUse = source.IsWellUse

            ' Copied before SendConfiguration. None of the later steps read it back, so its
            ' position in the sequence is not significant.
            target.EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is the only nested object replaced with a new instance. Every other
            ' nested part below is read from the target and written into, which relies on the
            ' target already holding those sub-objects.
            target.ReferLicence = New DataObjectV41.Device.Address.Parameter.CReferLicence
            ' UseReferLicence is always set to "Level", whatever the source held. Only
            ' ReferPossibleLevel is taken from the source.
            target.ReferLicence.UseReferLicence = "Level"
            target.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ' ReferGroupNo is always "0", so the source's group number is not carried over.
            target.ReferLicence.ReferGroupNo = "0"

            ' 4) SendConfiguration
            Dim targetSendConfiguration As DataObjectV41.Device.Address.Parameter.CSendConfiguration
            ' The local is just a shorter name for the target's existing SendConfiguration object.
            ' Writes through it land directly on the target, which is why the locals can be
            ' cleared afterwards without losing data.
            targetSendConfiguration = target.SendConfiguration
            ' SendGroup is copied straight across; the AddressType listed in the mapping diagram
            ' above is not assigned anywhere in this method.
            targetSendConfiguration.SendGroup = source.SendConfiguration.SendGroup

            ' 5) SendConfiguration::NotificationMode
            Dim targetSendConfigurationNotificationMode As DataObjectV41.Device.Address.Parameter.CNotificationMode
            targetSendConfigurationNotificationMode = targetSendConfiguration.NotificationMode
            ' Only IsNotification is copied at this level. The other NotificationMode members that
            ' the mapping diagram marks as references are left as they are on the target.
            targetSendConfigurationNotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification

            ' 6) SendConfiguration::NotificationMode::EmailMode
            Dim targetSendConfigurationNotificationModeEmailMode As DataObjectV41.Device.Address.Parameter.CEmailMode
            targetSendConfigurationNotificationModeEmailMode = targetSendConfigurationNotificationMode.EmailMode
            ' The source's ToInfo value is assigned directly onto the target's notification
            ' EmailMode; no per-item conversion is done here.
            targetSendConfigurationNotificationModeEmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

            ' Setting the locals to Nothing only drops these aliases. The target entry still holds
            ' the objects and the values written through them.
            targetSendConfigurationNotificationModeEmailMode = Nothing
            targetSendConfigurationNotificationMode = Nothing

            ' 8) SendConfiguration::EmailInfo
            Dim targetSendConfigurationEmailInfo As DataObjectV41.Device.Address.Parameter.CEmailInfo
            targetSendConfigurationEmailInfo = targetSendConfiguration.EmailInfo
            ' Only the subject and contents numbers are transferred for EmailInfo. Any other
            ' members of the target's EmailInfo keep their existing values.
            targetSendConfigurationEmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            targetSendConfigurationEmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

            targetSendConfigurationEmailInfo = Nothing

            ' 9) SendConfiguration::TargetAddressType
            targetSendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType

            ' 2) SendConfiguration::AddressInfo(Defined by AddressType)
            Dim targetSendConfigurationAddressInfo As DataObjectV41.Device.Address.Parameter.CAddressInfo
            targetSendConfigurationAddressInfo = targetSendConfiguration.AddressInfo
            ' SendMode is copied as given. The target's AddressInfo is not restricted to the
            ' sub-block matching this mode: every sub-block below is filled from the source
            ' regardless of SendMode.
            targetSendConfigurationAddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode

            ' 2) SendConfiguration::AddressInfo::EmailMode
            Dim targetSendConfigurationAddressInfoEmailMode As DataObjectV41.Device.Address.Parameter.CEmailMode
            targetSendConfigurationAddressInfoEmailMode = targetSendConfigurationAddressInfo.EmailMode
            ' The address EmailMode ToInfo is assigned from the source the same way as the
            ' notification ToInfo above.
            targetSendConfigurationAddressInfoEmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

            targetSendConfigurationAddressInfoEmailMode = Nothing

            ' 2) SendConfiguration::AddressInfo::FtpServerMode
            Dim targetSendConfigurationAddressInfoFtpServerMode As DataObjectV41.Device.Address.Parameter.CFtpServerMode
            targetSendConfigurationAddressInfoFtpServerMode = targetSendConfigurationAddressInfo.FtpServerMode
            ' FTP server settings are copied field by field, including Password and IsPassive. The
            ' collection methods filter out FTP entries, but ConvertItem itself copies these
            ' fields for any entry it is given.
            targetSendConfigurationAddressInfoFtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
            targetSendConfigurationAddressInfoFtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
            targetSendConfigurationAddressInfoFtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
            targetSendConfigurationAddressInfoFtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
            targetSendConfigurationAddressInfoFtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
            targetSendConfigurationAddressInfoFtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
            targetSendConfigurationAddressInfoFtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
            targetSendConfigurationAddressInfoFtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

            targetSendConfigurationAddressInfoFtpServerMode = Nothing

            ' 2) SendConfiguration::AddressInfo::SmbMode
            Dim targetSendConfigurationAddressInfoSmbMode As DataObjectV41.Device.Address.Parameter.CSmbMode
            targetSendConfigurationAddressInfoSmbMode = targetSendConfigurationAddressInfo.SmbMode
            ' SMB host, user, password and folder are copied the same way, independent of the
            ' entry's send mode.
            targetSendConfigurationAddressInfoSmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
            targetSendConfigurationAddressInfoSmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
            targetSendConfigurationAddressInfoSmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
            targetSendConfigurationAddressInfoSmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

            targetSendConfigurationAddressInfoSmbMode = Nothing

            ' 2) SendConfiguration::AddressInfo::BoxMode
            Dim targetSendConfigurationAddressInfoBoxMode As DataObjectV41.Device.Address.Parameter.CBoxMode
            targetSendConfigurationAddressInfoBoxMode = targetSendConfigurationAddressInfo.BoxMode
            ' Box name and BoxID are copied directly.
            targetSendConfigurationAddressInfoBoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
            targetSendConfigurationAddressInfoBoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

            targetSendConfigurationAddressInfoBoxMode = Nothing

            ' 2) SendConfiguration::AddressInfo::FaxMode
            Dim targetSendConfigurationAddressInfoFaxMode As DataObjectV41.Device.Address.Parameter.CFaxMode
            targetSendConfigurationAddressInfoFaxMode = targetSendConfigurationAddressInfo.FaxMode
            ' Only PhoneNumber is transferred for fax mode. The SubaddressTransmission shown in
            ' the mapping diagram is not assigned here.
            targetSendConfigurationAddressInfoFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

            targetSendConfigurationAddressInfoFaxMode = Nothing

            ' 2) SendConfiguration::AddressInfo::IfaxMode
            Dim targetSendConfigurationAddressInfoIfaxMode As DataObjectV41.Device.Address.Parameter.CIfaxMode
            targetSendConfigurationAddressInfoIfaxMode = targetSendConfigurationAddressInfo.IfaxMode
            ' IfaxMode carries only ToInfo, assigned directly from the source.
            targetSendConfigurationAddressInfoIfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

            targetSendConfigurationAddressInfoIfaxMode = Nothing

            ' 2) SendConfiguration::AddressInfo::SipFaxMode
            Dim targetSendConfigurationAddressInfoSipFaxMode As DataObjectV41.Device.Address.Parameter.CSipFaxMode
            targetSendConfigurationAddressInfoSipFaxMode = targetSendConfigurationAddressInfo.SipFaxMode
            ' SipFax carries only a phone number.
            targetSendConfigurationAddressInfoSipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

            targetSendConfigurationAddressInfoSipFaxMode = Nothing

            ' 2) SendConfiguration::AddressInfo::IPAddressFaxMode
            Dim targetSendConfigurationAddressInfoIPAddressFaxMode As DataObjectV41.Device.Address.Parameter.CIPAddressFaxMode
            targetSendConfigurationAddressInfoIPAddressFaxMode = targetSendConfigurationAddressInfo.IPAddressFaxMode
            ' The IP address fax host and port are copied as given; no check or conversion is
            ' applied to the port value.
            targetSendConfigurationAddressInfoIPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
            targetSendConfigurationAddressInfoIPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

            targetSendConfigurationAddressInfoIPAddressFaxMode = Nothing

            ' 2) SendConfiguration::AddressInfo::WebDavMode
            Dim targetSendConfigurationAddressInfoWebDavMode As DataObjectV41.Device.Address.Parameter.CWebDavMode
            targetSendConfigurationAddressInfoWebDavMode = targetSendConfigurationAddressInfo.WebDavMode
            ' All WebDAV fields, including SSL and proxy flags and credentials, are copied even
            ' though WebDAV entries are excluded by IsEnableSendMode in the collection paths.
            targetSendConfigurationAddressInfoWebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
            targetSendConfigurationAddressInfoWebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
            targetSendConfigurationAddressInfoWebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
            targetSendConfigurationAddressInfoWebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
            targetSendConfigurationAddressInfoWebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
            targetSendConfigurationAddressInfoWebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
            targetSendConfigurationAddressInfoWebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User
            targetSendConfigurationAddressInfoWebDavMode = Nothing

            ' 2) SendConfiguration::AddressInfo->
            targetSendConfigurationAddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            targetSendConfigurationAddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

            ' 2) SendConfiguration::AddressInfo::SmimeSetting
            targetSendConfigurationAddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            ' S/MIME setting fields are written into the target's existing SmimeSetting object.
            ' CertSize and CertData are copied as a pair so that the size stays consistent with
            ' the data.
            targetSendConfigurationAddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            targetSendConfigurationAddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            targetSendConfigurationAddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

            ' 2) SendConfiguration::AddressInfo->SmimeData
            targetSendConfigurationAddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

            targetSendConfigurationAddressInfo = Nothing

            ' SendConfiguration conversion ends here. Everything after this point works on
            ' FaxConfiguration.
            targetSendConfiguration = Nothing

            ' 10) FaxConfiguration
            Dim targetFaxConfiguration As DataObjectV41.Device.Address.Parameter.CFaxConfiguration
            targetFaxConfiguration = target.FaxConfiguration
            ' Only the Model of NetworkFaxMode is transferred; the target's NetworkFaxMode must
            ' already exist because it is not created here.
            targetFaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

            ' 10) FaxConfiguration::FaxCommonMode
            Dim targetFaxConfigurationFaxCommonMode As DataObjectV41.Device.Address.Parameter.CFaxCommonMode
            targetFaxConfigurationFaxCommonMode = targetFaxConfiguration.FaxCommonMode
            ' FaxCapability is copied as the source states it, with no translation between the two
            ' versions.
            targetFaxConfigurationFaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

            ' 10) FaxConfiguration::FaxCommonMode::CommLine
            Dim targetFaxConfigurationFaxCommonModeCommLine As DataObjectV41.Device.Address.Parameter.CCommLine
            targetFaxConfigurationFaxCommonModeCommLine = targetFaxConfigurationFaxCommonMode.CommLine
            ' IsAutoInfo and Line are copied unconditionally. The CommLine value itself is handled
            ' by the check below.
            targetFaxConfigurationFaxCommonModeCommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
            targetFaxConfigurationFaxCommonModeCommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            ' Only "Line3" and "Line4" are mapped, both to "None". For any other source value,
            ' including "Line1", the target's CommLine is not assigned, so it keeps what the
            ' target entry already held (its constructor value for a new entry, or the earlier
            ' value for a slot reused by MoveCollection).
            If source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                targetFaxConfigurationFaxCommonModeCommLine.CommLine = "None"
            End If

            targetFaxConfigurationFaxCommonModeCommLine = Nothing

            ' The overseas, ECM-off and V.34-off flags are copied as-is.
            targetFaxConfigurationFaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
            targetFaxConfigurationFaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
            targetFaxConfigurationFaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

            ' 10) FaxConfiguration::FaxCommonMode::InOutSide
            Dim targetFaxConfigurationFaxCommonModeInOutSide As DataObjectV41.Device.Address.Parameter.CInOutSide
            targetFaxConfigurationFaxCommonModeInOutSide = targetFaxConfigurationFaxCommonMode.InOutSide
            ' Both Enable and Side of InOutSide are copied, so a disabled setting still carries
            ' its side value into the target.
            targetFaxConfigurationFaxCommonModeInOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
            targetFaxConfigurationFaxCommonModeInOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

            targetFaxConfigurationFaxCommonModeInOutSide = Nothing

            ' NumberOfOriginal and IsCheck are copied after InOutSide. They do not depend on it,
            ' so the order has no effect.
            targetFaxConfigurationFaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            targetFaxConfigurationFaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

            targetFaxConfigurationFaxCommonMode = Nothing

            ' 10) FaxConfiguration::FaxSendMode
            Dim targetFaxConfigurationFaxSendMode As DataObjectV41.Device.Address.Parameter.CFaxSendMode
            targetFaxConfigurationFaxSendMode = targetFaxConfiguration.FaxSendMode
            ' Send-mode flags and IdSend are copied directly. None of them is checked against the
            ' others.
            targetFaxConfigurationFaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
            targetFaxConfigurationFaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
            targetFaxConfigurationFaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
            targetFaxConfigurationFaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
            targetFaxConfigurationFaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend

            ' 10) FaxConfiguration::FaxSendMode::Timer
            Dim targetFaxConfigurationFaxSendModeTimer As DataObjectV41.Device.Address.Parameter.CTimer
            targetFaxConfigurationFaxSendModeTimer = targetFaxConfigurationFaxSendMode.Timer
            ' The timer's enable flag is copied, and the hour and minute below are copied even
            ' when it is disabled.
            targetFaxConfigurationFaxSendModeTimer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

            ' 10) FaxConfiguration::FaxSendMode::Timer::TimeAccessValue
            Dim targetFaxConfigurationFaxSendModeTimerTimeAccessValue As DataObjectV41.Device.Address.Parameter.CTimeAccessValue
            targetFaxConfigurationFaxSendModeTimerTimeAccessValue = targetFaxConfigurationFaxSendModeTimer.TimeAccessValue
            ' Hour and minute are copied without range checks.
            targetFaxConfigurationFaxSendModeTimerTimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
            targetFaxConfigurationFaxSendModeTimerTimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

            targetFaxConfigurationFaxSendModeTimerTimeAccessValue = Nothing
            targetFaxConfigurationFaxSendModeTimer = Nothing

            ' TxSUB and TxPWD are copied as given, with no format checking.
            targetFaxConfigurationFaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
            targetFaxConfigurationFaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

            targetFaxConfigurationFaxSendMode = Nothing

            ' 10) FaxConfiguration::IfaxMode
            Dim targetFaxConfigurationIfaxMode As DataObjectV41.Device.Address.Parameter.CIfaxCapability
            ' The target member is named IfaxMode but is typed CIfaxCapability; only its
            ' Capability sub-object is written below.
            targetFaxConfigurationIfaxMode = targetFaxConfiguration.IfaxMode

            ' 10) FaxConfiguration::IfaxMode::Capability
            Dim targetFaxConfigurationIfaxModeCapability As DataObjectV41.Device.Address.Parameter.CCapability
            targetFaxConfigurationIfaxModeCapability = targetFaxConfigurationIfaxMode.Capability
            targetFaxConfigurationIfaxModeCapability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

            ' 10) FaxConfiguration::IfaxMode::Capability::ResolutionCapability
            Dim targetFaxConfigurationIfaxModeCapabilityResolutionCapability As DataObjectV41.Device.Address.Parameter.CResolutionCapability
            targetFaxConfigurationIfaxModeCapabilityResolutionCapability = targetFaxConfigurationIfaxModeCapability.ResolutionCapability
            ' V53 stores each resolution as a string, while V41 stores a Boolean. ChengeBoolean
            ' maps an empty string to False, and otherwise parses the text, so "True" becomes True
            ' and "False" becomes False.
            targetFaxConfigurationIfaxModeCapabilityResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
            targetFaxConfigurationIfaxModeCapabilityResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
            targetFaxConfigurationIfaxModeCapabilityResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
            targetFaxConfigurationIfaxModeCapabilityResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
            targetFaxConfigurationIfaxModeCapabilityResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

            targetFaxConfigurationIfaxModeCapabilityResolutionCapability = Nothing

            ' 10) FaxConfiguration::IfaxMode::Capability::PaperCapability
            Dim targetFaxConfigurationIfaxModeCapabilityPaperCapability As DataObjectV41.Device.Address.Parameter.CPaperCapability
            targetFaxConfigurationIfaxModeCapabilityPaperCapability = targetFaxConfigurationIfaxModeCapability.PaperCapability
            ' Paper width flags are already Booleans on both sides, so they are copied without
            ' conversion.
            targetFaxConfigurationIfaxModeCapabilityPaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
            targetFaxConfigurationIfaxModeCapabilityPaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
            targetFaxConfigurationIfaxModeCapabilityPaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

            targetFaxConfigurationIfaxModeCapabilityPaperCapability = Nothing

            ' 10) FaxConfiguration::IfaxMode::Capability::Compression
            Dim targetFaxConfigurationIfaxModeCapabilityCompression As DataObjectV41.Device.Address.Parameter.CCompression
            targetFaxConfigurationIfaxModeCapabilityCompression = targetFaxConfigurationIfaxModeCapability.Compression
            ' The compression flags are copied directly, and each one is independent of the
            ' others.
            targetFaxConfigurationIfaxModeCapabilityCompression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
            targetFaxConfigurationIfaxModeCapabilityCompression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
            targetFaxConfigurationIfaxModeCapabilityCompression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
            targetFaxConfigurationIfaxModeCapabilityCompression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

            ' Releases every fax local in reverse nesting order. As with the send-configuration
            ' locals, the data stays on the target entry.
            targetFaxConfigurationIfaxModeCapabilityCompression = Nothing
            targetFaxConfigurationIfaxModeCapability = Nothing
            targetFaxConfigurationIfaxMode = Nothing
            targetFaxConfiguration = Nothing

            ' The V41 edit flag is derived from the source's V53 flag through CCommon.GetEditFlag.
            ' It is set last, so it is the value the caller sees on the returned entry.
            target.EditFlag = DataConvertV53.UnityToUnity.V53toV41.Common.CCommon.GetEditFlag(source.EditFlag)

            ' Only the local alias is cleared. The converted entry is still referenced by dest and
            ' is returned below.
            target = Nothing

            ' Returns the same object that dest now refers to: either the caller's existing entry
            ' or the new one created at the start of this method.
            Return dest
        End Function


        ''' <summary>
        ''' Turns a V53 resolution flag string into a Boolean. Nothing and "" both compare equal to
        ''' "" in Visual Basic, so both return False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Checking for empty first avoids passing an empty string to CBool, which cannot
            ' convert it.
            If (strParam = "") Then
                Return False
            Else
                ' Any non-empty text is handed to CBool. Text that CBool cannot interpret as a
                ' Boolean raises an exception, which ends the whole ConvertItem call.
                Return CBool(strParam)
            End If
        End Function

        ' 2010/12/23 追加分 Start PSA_3.2-154に対応 ---------------------------------------------
        ''' <summary>
        ''' 1項目分の変換を行います(デフォルトからの差分を直接指定された場合)
        ''' </summary>
        ''' <param name="sourceList">元データ</param>
        ''' <returns>移行先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV41.Device.Address.CAbbrCollection

            ' Builds a new V41 collection through the reflection-based single-entry Convert.
            ' Unlike CreateCollection, this path applies no send-mode filter, so FTP, SMB and
            ' WebDAV entries are included.
            Dim list As New DataObjectV41.Device.Address.CAbbrCollection

            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                ' Overload resolution picks the single-entry Convert because source is a V53
                ' CAbbr. Output therefore matches the source one-to-one and in the same order.
                list.Add(Convert(source))
            Next

            ' An empty sourceList yields an empty, non-Nothing collection.
            Return list
        End Function
        ''' <summary>
        ''' 1項目分の変換を行います(デフォルトからの差分を直接指定された場合)
        ''' </summary>
        ''' <param name="source">元データ</param>
        ''' <returns>移行先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr
            ' Always starts from a new V41 entry, so nothing from any existing destination is kept
            ' on this path.
            Dim dest As New DataObjectV41.Device.Address.CAbbr

            '差分を直接指定の場合は、標準値と比較または、直接指定の場合であっても比較する
            '今回は、常に比較する
            dest.SetDefault(True)

            ' SetDefault(True) runs before the transfer, so whatever the transfer writes lands on
            ' top of the defaulted entry. The destination is passed as Object, so the transfer
            ' works on the members it can find on the runtime object rather than on the explicit
            ' field list used in ConvertItem.
            CTransferByReflection.Transfer(source, CObj(dest))

            ' The edit flag is assigned after the transfer, so the value derived by
            ' CCommon.GetEditFlag is the final one, whatever the transfer may have written there.
            dest.EditFlag = DataConvertV53.UnityToUnity.V53toV41.Common.CCommon.GetEditFlag(source.EditFlag)

            ' Returns the new entry; the source is only read and is not changed by this method's
            ' own code.
            Return dest
        End Function
        ' 2010/12/23 追加分 End ------------------------------------------------------------------
    End Class
End Namespace
