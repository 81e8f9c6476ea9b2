' Converts V32 address abbreviation entries into V50 entries, either by building a new V50
' collection or by overwriting selected entries of an existing one. CreateCollection and
' MoveCollection both filter source entries through IsEnableSendMode and pass each entry that
' passes to ConvertItem, which copies the fields one by one. CreateCollection passes Nothing, so
' ConvertItem allocates a fresh entry. MoveCollection passes an existing destination entry, which
' is then filled in place. The class keeps no state and all its members are Shared.
Imports System
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V32toV50.Common

Namespace V32toV50.Address

    ''' <summary>
    '''  ц╩вр
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' оиии°╝╩раблеєеч╩фе╚еєесеей╣едй╕
        ''' </summary>
        ''' <param name="sourceList">╠│</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
            ' A new collection is built on every call; an empty source gives an empty collection,
            ' and entries keep their source order.
            Dim work As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection
            ' Entries whose send mode IsEnableSendMode rejects are dropped, so the result can be
            ' shorter than the source; e.g. three source entries of which one is SMB give two V50
            ' entries.
            For Each source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
                '╦╔┴ў╜а╩аед╣едй╕╩вр╩л¤╙
                If (IsEnableSendMode(source) = True) Then
                    ' Passing Nothing as the destination makes ConvertItem allocate a new V50
                    ' entry, and that new entry is what gets added.
                    work.Add(ConvertItem(source, Nothing))
                End If
            Next
            ' The returned collection holds only newly created V50 objects, none taken from an
            ' existing destination.
            Return work
        End Function

        ''' <summary>
        ''' ╩соеей╣едй╕╩Ё¤╓╠│йэй╙еєе╚╩т╔ные╒еще░еъе╣еАе▐ецеы╩Ё╩╒╩ц¤╙
        ''' </summary>
        ''' <param name="sourceList">йэй╙еєе╚╠│</param>
        ''' <param name="destList">¤Яе╟едеєе╟еузеєе╔╩Ё</param>
        ''' <param name="intStartIndex">¤Я╩Ё╚╧е╤еєе╟едеєесеєе╟едеєесеєе╟едеєе╟ес</param>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' ╦Є╩и╩Ё╚╧╦Є╩и╩Ё╚╧
            Dim intCount As Integer
            ' Counts how many destination slots have been overwritten; it indexes lngUpdIndex and
            ' is also the return value. If intStartIndex is past the last destination entry, or no
            ' entry there qualifies, nothing is written and 0 is returned.
            Dim intPosition As Integer = 0
            ' е╓ещеєеыес
            Dim allowU As Integer = 0
            ' йкеае│дмеаеседеєе╟едеузеєе╔╩Ё
            Dim lngUpdIndex() As Integer = Nothing

            '¤Я╚╧д╧о┐нЁфЁфейеєейеабрЁСбѕ╩вр│╟═йўё╕╩ш╓╚╓╓йускеае│осерБ▐╩т╥ё
            With destList
                ' еЇе╟еєе╟едеєесеєее╟едеєесеєе╟ес╩Ё +1ужөс
                If intStartIndex <= (.Count - 1) Then
                    ' First pass: collect, in ascending order, the destination indices from
                    ' intStartIndex to the end whose V50 EditFlag is Appended or Modified, growing
                    ' lngUpdIndex one slot at a time. Example: five entries, intStartIndex 2,
                    ' entries 2 and 4 flagged Appended or Modified gives lngUpdIndex = {2, 4}.
                    For intCount = intStartIndex To (.Count - 1)
                        ' The empty Case branches leave the Select and reach the code that records
                        ' the index; every other flag hits Continue For, so those entries are
                        ' never overwritten.
                        Select Case .Item(intCount).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' ╔╟─гхёайэеш
                        ReDim Preserve lngUpdIndex(allowU)
                        ' ╩Ё╠╫е╤еєе╟едеєс
                        lngUpdIndex(allowU) = intCount
                        ' ╚ы╟зхёайэеш +1
                        allowU += 1
                    Next
                    ' ╩Ё┐н╠╫ухк32
                    If allowU > 0 Then
                        ' ╩соеей╣едй╕╩Ё╔╟─гўӤдЙейе╙е├е╚╟х
                        For Each source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr In sourceList
                            ' Second pass: only source entries flagged Appended or Modified are
                            ' candidates; Registered and Deleted entries, and any flag not listed,
                            ' fall through with no effect.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended

                                    ' ╩вр╒╝╩╒╩ц¤╪╩ц╜ип╧╩вр╒╝╩╒╩ц§╪
                                    If (IsEnableSendMode(source) = True) Then
                                        ' ╩вр╒╝╩╒╩ц§╪╩ц╟Ёе"╔╟─гхё≡Ф
                                        If intPosition >= lngUpdIndex.Length Then Exit For
                                        ' Each accepted source entry overwrites the next collected
                                        ' destination slot in order: the first goes to
                                        ' lngUpdIndex(0), the second to lngUpdIndex(1), and so on.
                                        ' The guard above ends the loop once every slot is used.
                                        ' With slots {2, 4} and three qualifying source entries,
                                        ' the third is ignored and the method returns 2. The
                                        ' return value of ConvertItem is not needed, because the
                                        ' existing entry is edited.
                                        ConvertItem(source, .Item(lngUpdIndex(intPosition)))
                                        ' ╩Ё╠╫е╤еєе╟едеєес +1
                                        intPosition += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' ╘Го©
            Return intPosition

        End Function

        ''' <summary>
        ''' йэй╙еєе╚▓фО╣╩А╔ие╢епдЙ╠Ё╙ншк
        ''' </summary>
        ''' <param name="source">р╟Ё╓╩ц╥Ц</param>
        ''' <returns>┴А╓╕</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As Boolean
            ' Decides from the entry's own WhatIsMySendMode result whether it is converted at all;
            ' both collection methods use this as their filter.
            Select Case source.WhatIsMySendMode()

                ' SMB, NotRegistered and None send modes exclude the entry from conversion.
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.SMB, _
                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.SendModeType.None

                    'SMB/╠х>╩вр╒╝
                    '╦Є╩и/╠х>╩вр╒╝
                    '╜а╩аВ▒/╠х>╩вр╒╝

                    Return False

                ' The empty Case Else only leaves the Select, so every other send mode reaches
                ' Return True.
                Case Else

            End Select

            Return True
        End Function

        ''' <summary>
        ''' рае│е╟едеузеєе╔еще║
        ''' </summary>
        ''' <param name="source">╤╙╟▀╩ц¤р╟</param>
        ''' <param name="dest">рае│е╟едеузеєе╔р╟</param>
        ''' <returns>рае│е╟едеузеєе╔р╟</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr

            ' From CreateCollection dest is Nothing and a new V50 entry is created here. From
            ' MoveCollection an existing entry is filled in place and keeps any fields this method
            ' does not assign.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            End If

            ' Because dest is ByRef, a caller that passes a variable holding Nothing gets the new
            ' entry back both in that variable and as the return value.
            With dest

                ' The basic identity and usage fields are copied unchanged, with no conversion.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting


                '║╫╦Ш╧╨е╓еєе╟едеузеєе╔р╟
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter.CReferLicence

                '║╫╦Ш╧╨е╓еєе╟едеузеєе╔р╟
                .ReferLicence.UseReferLicence = "Level"


                '║╫╦Ш╧╨╣╝еф
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel


                '║╫╦Ш╧╨е╟еєе╟едеузеєе╔р╟
                .ReferLicence.ReferGroupNo = "0"


                ' ReferLicence, just above, is replaced by a new object: UseReferLicence is fixed
                ' to "Level" and ReferGroupNo to "0" whatever the source holds, and only
                ' ReferPossibleLevel comes from the source. The send configuration sub-objects are
                ' not created here; these nested With blocks write into objects that dest must
                ' already hold.
                With .SendConfiguration

                    '╜а╩ае╟еєе╟едеузеєе╔р╟
                    .SendGroup = source.SendConfiguration.SendGroup


                    ' Only the notification on/off flag and its e-mail recipient info carry over
                    ' from the source notification settings.
                    With .NotificationMode

                        '┬абр┬═╗З
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode

                            '╩Ё╠╫
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

                        End With
                    End With

                    ' Subject and contents numbers are copied unchanged.
                    With .EmailInfo

                        'ркеуйєе╚╧а╩ае╦Є╩и╩ц¤╓Сб
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo

                        '╦Ї╩╕╧а╩ае╦Є╩и╩ц¤╓Сб
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    '╜а╩ае╩Ё╠╫╩ш╓ий╙едеузеєе╔р╟
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '╜а╩ае╦╔┴ў╜ае╟еєе╟едеузеєе╔р╟
                    With .AddressInfo

                        '╜а╩ае╦╔┴ў╜а╩аред 
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' Every per-mode block below is copied whatever SendMode the entry
                        ' currently has, so the settings of inactive modes also move to V50.
                        With .EmailMode

                            '╩Ё╠╫
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        End With

                        ' FTP user, password, folder, address, port and the proxy, anonymous and
                        ' passive flags are copied verbatim.
                        With .FtpServerMode

                            '║ўЁню╢еще╫е╣╩щ╣▐про╓╕
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User

                            '┐н╣╩
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password

                            '├╩╠╬╩Ё╠╫
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder

                            '╩Ё╠╫
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address

                            '╠╚╜о╘Ёе╧
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo

                            '║ўЁняеая╔
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy

                            '┼╒┬в╧╩з╞собнйЁфвкцМїЁ╬ промн°╝
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous


                            '║ўЁньеобнй  
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive


                        End With

                        ' SMB host, credentials and folder are copied the same way as the FTP
                        ' values.
                        With .SmbMode

                            '║╬╔╒╟Б
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host

                            '║ўЁню╢еще╫е╣╩щ╣▐про╓╕
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User

                            '┐н╣╩╔╒╟Б
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password

                            '├╩╠╬╩Ё╠╫
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                        End With

                        ' Box name and BoxID are copied without any lookup or check.
                        With .BoxMode

                            '╣й©╥
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name

                            '╦Є╩и╠б╔╪
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                        End With

                        With .FaxMode

                            '═б╕В╧╩ще╘еуйб
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        End With

                        With .IfaxMode

                            '╩Ё╠╫
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        End With

                        With .SipFaxMode

                            '═б╕В╧╩ще╘еуйб
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        End With

                        ' Host and port number for this fax mode are copied as separate values.
                        With .IPAddressFaxMode

                            '╬ёэдИыртеЧеще╣
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host

                            '╠╚╜о╘Ёе╧
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                        End With

                        ' WebDAV settings are copied field by field, including the SSL and proxy
                        ' flags.
                        With .WebDavMode

                            '╦Є╩и
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address

                            '├╩╠╬йёелек╜¤╓Ние╙еєе╣╧╢с╘╓╬·±
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder

                            '║ўЁняеая╔
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy

                            '║ўЁняеая╔
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl

                            '┐н╣╩
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password

                            '╠╚╜о╘Ёе╧
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo

                            '║ўЁню╢еще╫е╣╩щ╣▐про╓╕
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        'аб╣╩
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        '╦Є╩и╠б╔╪╔╒╟Б
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'S/MIME
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo

                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType

                        ' CertSize and CertData are assigned separately, so they agree only if the
                        ' source values agree.
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize

                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        ' SmimeData sits directly on AddressInfo, beside SmimeSetting, and is
                        ' copied as a whole.
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                    End With
                End With


                ' Fax configuration follows the same in-place pattern; NetworkFaxMode and the
                ' other sub-objects must already exist on dest.
                With .FaxConfiguration

                    '┴╚╬р┐н╣╩
                    '╞ё▓╗╛аky═╦═д┴╚╬р┐н╣╩
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode

                        '╩К╩║▓╛└То
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        With .CommLine

                            '╞ё│╟╩щ
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo

                            '╩щ
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                        End With

                        '╩╞║исз╙мерб
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        'ECM
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        'V.34
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide

                            '╙мерб
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable

                            '╙дЁОп╥║╖
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

                        End With

                        '└║╞З├╩╠╬╩╠╝ь╦¤╬¤╩╗³╞ф╘
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        '╞ё╥Ф╬шK3╟
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    ' Send-mode flags, the ID and the TxSUB and TxPWD values are copied unchanged.
                    With .FaxSendMode

                        '╛атяее©егейеф
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend

                        '┐н╣╩е╤е╣ещедеє
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend

                        'е╤е╦еєе╟сЙ
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend

                        'Fе│еде╔
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode

                        'IDяь┬ь
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        ' The timer enable flag, hour and minute are copied without range checks,
                        ' so any value the source holds passes through.
                        With .Timer

                            'еье▐ейе╟едеујм╟о╤╓е╬╠╚сЙ╝Ў╙мерб
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            With .TimeAccessValue

                                '╕Ў╝Ў
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                '├╠╩╒
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

                            End With
                        End With


                        'TxSUB╞ё▓╗╬═д╧╔╟Б┐н╣╩йф
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB

                        '╗▀их└еще╣
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    ' Inside IfaxMode, the resolution and overall capability values come from V32
                    ' fields without the Is prefix and go through CCommon.ChengeBoolean before
                    ' assignment.
                    With .IfaxMode

                        '║╟╠Ё▓╗
                        With .Capability

                            '╩щ║╟
                            .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability

                                '200х╫200еф
                                .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)

                                '200х╫200еф
                                .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)

                                '300х╫300еф
                                .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)

                                '400х╫400еф
                                .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)

                                '600х╫600еф
                                .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With

                            ' Paper width and compression flags already share the V50 names and
                            ' are assigned directly, without ChengeBoolean.
                            With .PaperCapability

                                '╥╗╔етё1
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1

                                '╥╗╔етё2
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2

                                '╥╗╔етё3
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                            End With

                            ' └сё╛ещезеєе└едеєе░ейе╟
                            With .Compression

                                'MH
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh

                                'MR
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr

                                'MMR
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr

                                'JBIG
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With


                    End With


                End With
                ' EditFlag is set last through CCommon.GetEditFlag, which maps the V32 flag to the
                ' V50 one. For an entry reused by MoveCollection, this replaces the Appended or
                ' Modified flag it was selected by.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the object now held in dest, whether it was new or reused.
            Return dest
        End Function

    End Class

End Namespace
