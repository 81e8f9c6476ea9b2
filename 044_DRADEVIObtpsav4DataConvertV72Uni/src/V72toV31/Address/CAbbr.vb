' Converts V72 address entries (CAbbr) into their V31 counterparts. CreateCollection builds a new
' V31 collection from the V72 entries that IsEnableSendMode accepts. MoveCollection instead writes
' accepted, edited V72 entries over existing V31 slots whose EditFlag is Registered or Modified.
' Both hand the per-entry copy to ConvertItem, which copies field by field, fixes some
' ReferLicence values and turns string resolution flags into Booleans through ChengeBoolean. The
' Convert overloads take a separate path: they skip the send-mode filter and fill each new V31
' entry by reflection after SetDefault.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device

Namespace V72toV31.Address
    '----------------------------------------------------------------
    ' Brief  :   CAbbr class
    ' Remark :   
    '----------------------------------------------------------------
    Public Class CAbbr

#Region "Constructors and Finalizers"
#End Region ' Constructors and Finalizers

#Region "Public Methods and Operators"

        '----------------------------------------------------------------
        ' Brief  :   Create Collection method
        ' Remark :   
        '----------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As V72.Address.CAbbrCollection) As V31.Address.CAbbrCollection
            ' The collection starts empty, so an empty sourceList, or one whose entries all fail
            ' IsEnableSendMode, yields an empty collection rather than Nothing.
            Dim destList As New V31.Address.CAbbrCollection()
            For Each source As V72.Address.CAbbr In sourceList
                If (IsEnableSendMode(source)) Then
                    ' Passing Nothing makes ConvertItem allocate a new V31 entry for each accepted
                    ' source, and the entries keep their source order.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        '----------------------------------------------------------------
        ' Brief  :   Move Collection method
        ' Remark :   
        '----------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As V72.Address.CAbbrCollection, ByRef destList As V31.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' MoveCollection reuses destination slots instead of adding to destList. The array
            ' index records, in ascending order, each position from intStartIndex onward whose V31
            ' EditFlag is Registered or Modified, and cnt counts them. Eligible sources are then
            ' written over those slots one by one, with jnt counting the writes; jnt is also the
            ' return value. Example: five dest entries, intStartIndex 2, and entries 2 and 4
            ' Modified give index {2, 4} and cnt 2. Three eligible sources then fill slots 2 and
            ' 4, the third source is dropped, and 2 is returned.
            Dim index() As Integer = Nothing
            Dim cnt As Integer = 0
            Dim jnt As Integer = 0
            With destList
                ' Slots are collected only from intStartIndex to the end of destList; when
                ' intStartIndex is Count or more, nothing is collected and 0 is returned.
                If intStartIndex < .Count Then
                    ' The scan runs up to the last index of destList; slots before intStartIndex
                    ' are never touched, whatever their flag.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V31.Common.CEnumDefine.EEditFlag.Registered, _
                                 V31.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one each time a slot qualifies
                                ' and keeps the earlier indices. The array stays Nothing when no
                                ' slot qualifies, which is why cnt is checked before index is
                                ' read.
                                ReDim Preserve index(cnt)
                                index(cnt) = i
                                cnt = cnt + 1
                        End Select
                    Next
                    ' With no reusable slot, no source is converted and 0 is returned.
                    If cnt > 0 Then
                        For Each source As V72.Address.CAbbr In sourceList
                            ' A source is considered only when its V72 EditFlag is Registered,
                            ' Modified or Appended; any other flag skips it without using a slot.
                            Select Case source.EditFlag
                                Case V72.Common.CEnumDefine.EEditFlag.Registered, _
                                     V72.Common.CEnumDefine.EEditFlag.Modified, _
                                     V72.Common.CEnumDefine.EEditFlag.Appended
                                    ' The jnt < cnt test stops writing once every collected slot
                                    ' is filled, so later eligible sources are ignored and the
                                    ' return value never exceeds cnt.
                                    If (IsEnableSendMode(source)) AndAlso jnt < cnt Then
                                        ' The existing V31 entry is passed as dest, so ConvertItem
                                        ' allocates nothing and overwrites that object's fields in
                                        ' place.
                                        ConvertItem(source, .Item(index(jnt)))
                                        jnt = jnt + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            Return jnt
        End Function

        '----------------------------------------------------------------
        ' Brief  :   IsEnableSendMode method
        ' Remark :   管理者設定の機能制限が(全て)で Fax,Server,Scan4to許容設定の場合、
        '            一時的にTrueを返す。本来は管理者設定のIsEnableSendModeメソッドを呼び出す。
        '----------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As V72.Address.CAbbr) As Boolean

            ' 機能制限状態を取得(宛先以外)
            Dim sendType As V72.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            ' NotRegistered, EMAIL and FTP return False. Every other send mode, including BOX and
            ' FAX whose Case bodies are empty, leaves the Select and reaches Return True.
            Select Case sendType
                Case V72.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V72.Common.CEnumDefine.SendModeType.EMAIL, _
                     V72.Common.CEnumDefine.SendModeType.FTP       ' 全て, Email, SMB・FTP
                    Return False
                Case V72.Common.CEnumDefine.SendModeType.BOX       ' BOX
                Case V72.Common.CEnumDefine.SendModeType.FAX       ' Fax
                Case V72.Common.CEnumDefine.SendModeType.NotRegistered    ' Server
                Case V72.Common.CEnumDefine.SendModeType.NotRegistered ' Scan4to
                Case V72.Common.CEnumDefine.SendModeType.NotRegistered   ' 無効
                    Return False
            End Select
            Return True
        End Function

        '----------------------------------------------------------------
        ' Brief  :   Convert method
        ' Remark :   
        '----------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As V72.Address.CAbbr, ByRef dest As V31.Address.CAbbr) As V31.Address.CAbbr
            ' A Nothing dest gets a fresh V31 entry, and because dest is ByRef the caller's
            ' variable receives it too. Otherwise the given entry is updated in place and
            ' returned.
            If dest Is Nothing Then
                dest = New V31.Address.CAbbr()
            End If
            With dest
                ' The top-level values are assigned exactly as the source holds them, with no
                ' validation or trimming.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '----------------------
                '   ReferLicence
                '----------------------
                .ReferLicence = New V31.Address.Parameter.CReferLicence()
                ' ReferLicence was just replaced by a new object, so any earlier values in dest
                ' are dropped. Only ReferPossibleLevel comes from the source; UseReferLicence is
                ' always "Level" and ReferGroupNo is always "0".
                .ReferLicence.UseReferLicence = "Level"                                                    ' 改造：Modifly 2013.02.01
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '----------------------
                '   SendConfiguration
                '----------------------
                With .SendConfiguration
                    ' Nested objects such as NotificationMode, EmailInfo and AddressInfo are not
                    ' created here; they are filled through the instances dest already holds.
                    .SendGroup = source.SendConfiguration.SendGroup
                    '----------
                    '   NotificationMode
                    '----------
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    '----------
                    '   EmailInfo
                    '----------
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    '----------
                    '   AddressInfo
                    '----------
                    With .AddressInfo
                        ' Every destination kind under AddressInfo is copied whatever SendMode
                        ' says: FtpServerMode, SmbMode, BoxMode, FaxMode, IfaxMode, SipFaxMode,
                        ' IPAddressFaxMode and SmimeSetting. Kinds that SendMode does not use
                        ' therefore still carry the source values.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        '----------
                        '   FtpServerMode
                        '----------
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        '----------
                        '   SmbMode
                        '----------
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        '----------
                        '   BoxMode
                        '----------
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        '----------
                        '   IPAddressFaxMode
                        '----------
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '----------
                        '   SmimeSetting
                        '----------
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With

                '----------------------
                '   FaxConfiguration
                '----------------------
                With .FaxConfiguration
                    '----------
                    '   NetworkFaxMode
                    '----------
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '----------
                    '   FaxCommonMode
                    '----------
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        '----------
                        '   CommLine
                        '----------
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            ' Line is copied first. The check below reads the source value, not
                            ' dest, so its outcome does not depend on what dest held before.
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' 2016/11/20 Add -Sta-
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse
                                                                                           source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                ' Applies when the source Line is "Line3" or
                                ' "Line4". Only CommLine becomes "None"; .Line keeps the value
                                ' copied from the source above.
                                .CommLine = "None"
                            End If
                            ' 2016/11/20 Add -End-
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        '----------
                        '   InOutSide
                        '----------
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    '----------
                    '   FaxSendMode
                    '----------
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        '----------
                        '   Timer
                        '----------
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            '----------
                            '   TimeAccessValue
                            '----------
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    '----------
                    '   IfaxMode
                    '----------
                    '----------
                    '   Capability
                    '----------
                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        '----------
                        '   ResolutionCapability
                        '----------
                        With .ResolutionCapability
                            ' The V72 resolution flags are strings and the V31 ones are Boolean,
                            ' so each value passes through ChengeBoolean. For example, "" becomes
                            ' False and "True" becomes True.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        '----------
                        '   PaperCapability
                        '----------
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        '----------
                        '   Compression
                        '----------
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
                ' EditFlag is assigned last and is mapped through Common.CCommon.GetEditFlag
                ' rather than copied, because the V72 and V31 EEditFlag types are separate
                ' enumerations.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' An empty string returns False. In VB a Nothing string also compares equal to "", so
        ''' Nothing returns False as well. Any other text goes to CBool, which accepts "True" or
        ''' "False" in any letter case and numeric strings (nonzero is True), and throws
        ''' InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

#End Region ' Public Methods and Operators

#Region "Constructors and Finalizers"
#End Region ' Constructors and Finalizers

#Region "Public Methods and Operators"

        '----------------------------------------------------------------
        ' Brief  :   Convert method
        ' Remark :   
        '----------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As V72.Address.CAbbrCollection) As V31.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted here, in source order, with
            ' no IsEnableSendMode filter.
            Dim destList As New V31.Address.CAbbrCollection()
            For Each source As V72.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As V72.Address.CAbbr) As V31.Address.CAbbr
            Dim dest As New V31.Address.CAbbr()
            ' SetDefault(True) runs before the transfer, so defaults remain wherever the transfer
            ' writes nothing.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, System.Object))

            ' This line runs after the reflective transfer, so the mapped EditFlag is the value
            ' that stays, whatever the transfer did with that property.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region ' Public Methods and Operators

    End Class
End Namespace
