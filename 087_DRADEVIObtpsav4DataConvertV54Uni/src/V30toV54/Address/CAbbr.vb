' Converts V30 address-book entries into V54 entries, either into a new collection or by
' overwriting chosen slots of an existing V54 collection. CreateCollection and MoveCollection both
' filter source entries through IsEnableSendMode, so an entry whose send mode is NotRegistered is
' never carried over. The remaining entries go to ConvertItem. ConvertItem copies each entry field
' by field, sets the reference-licence mode and group to fixed values, passes the I-FAX capability
' and resolution values through CCommon.ChengeBoolean, and maps the edit flag through
' CCommon.GetEditFlag. The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address

Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV54.Common


Namespace V30toV54.Address

    '------------------------------------------------------------------------------
    '''<summary>
    '''  Collection convert export method of the address book tool.
    '''</summary>
    '''<remarks></remarks>
    '''<histroy>
    ''' <para>09.11.17 : Created.</para>
    '''</histroy>
    '------------------------------------------------------------------------------
    Public Class CAbbr

#Region "Methods - Convert Method"
        '------------------------------------------------------------------------------
        '''<summary>
        '''  Convert method to "V30 Unity - V54 Unity"
        '''</summary>
        '''<param name="sourceList">Conversion SourceList</param>
        '''<returns>Conversion result Collection</returns>
        '''<histroy>
        ''' <para>09.11.17 : Created. (V54 Unity Created)</para>
        ''' <para>09.12.09 : Add SendMode "GroupOwner" => Ignore.</para>
        '''</histroy>
        '------------------------------------------------------------------------------
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection

            ' A new, empty V54 collection; an empty source list returns it empty.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection

            ' Entries are visited in source order, and the source EditFlag is not checked here.
            ' Filtered-out entries leave no gap, so a kept entry can land at a lower index than in
            ' the source: with entries A, B (NotRegistered) and C, entry C ends up at index 1.
            For Each sourceItem As Src.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) Then
                    ' Nothing is passed as the ByRef destination, so ConvertItem builds a new V54
                    ' object and the result is taken from its return value.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return destList
        End Function

        '------------------------------------------------------------------------------
        '''<summary>
        '''  Convert method to "V54 Unity - V30 Unity"
        '''</summary>
        '''<param name="sourceList">Conversion source Collection.</param>
        '''<param name="destList">Conversion destination Collection.</param>
        '''<param name="intStartIndex">Start index number.</param>
        '''<returns>Destination index number.</returns>
        '''<remarks></remarks>
        '''<histroy>
        ''' <para>09.11.17 : Created.</para>
        ''' <para>09.12.09 : Add SendMode "GroupOwner" => Ignore.</para>
        '''</histroy>
        '------------------------------------------------------------------------------
        Public Shared Function MoveCollection( _
            ByVal sourceList As Src.Device.Address.CAbbrCollection, _
            ByRef destList As Dst.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

            Dim intLoopCount As Integer
            ' Counts the destination slots already written. It also indexes the next slot to use
            ' and is the function's result.
            Dim intDestIndexCount As Integer = 0 'Number of ArrayIndex which moved last.

            ' Stays Nothing until the first eligible slot is found. It is read only when
            ' intReEditCount is above zero, so a range with no eligible slot never touches it.
            Dim ReEdit_ArrayIndex() As Integer
            ' Number of slots recorded for overwriting; while it stays 0, no source entry is read.
            Dim intReEditCount As Integer = 0    'Initial settings of ArrayIndex to ReEdit.

            ' destList is ByRef but is never reassigned; only the items inside it are changed.
            With destList
                '-----------------------------------------------------------------
                ' Seek Start number ===> ReEditCount.
                '-----------------------------------------------------------------
                If intStartIndex <= .Count - 1 Then
                    ' A start index past the last item skips the whole move and returns 0.
                    ' Otherwise every slot from the start index to the end is a candidate.
                    For intLoopCount = intStartIndex To .Count - 1
                        ' The empty Modified and Appended cases leave the Select and fall through
                        ' to record the slot. Every other flag, Registered included, jumps to the
                        ' next slot. Example: flags Appended, Registered and Modified at indexes 1
                        ' to 3 with start 1 record slots {1, 3}.
                        Select Case CType(.Item(intLoopCount).EditFlag, Dst.Device.Common.CEnumDefine.EEditFlag)
                            Case Dst.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Dst.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element per recorded slot, so its length equals
                        ' intReEditCount after each pass.
                        ReDim Preserve ReEdit_ArrayIndex(intReEditCount)
                        'If ArrayIndex=0 is never   ===> oK
                        'If Flag is DoAdd not exist ===> Index number and ArrayNumber is Always same.
                        ReEdit_ArrayIndex(intReEditCount) = intLoopCount
                        intReEditCount = intReEditCount + 1
                    Next

                    '-------------------------------------------------------------
                    ' If ReEditCount exists, enter. (Juudohantei)
                    '-------------------------------------------------------------
                    If intReEditCount > 0 Then

                        '=========================================================
                        ' SourList Count is equal to the object count. 
                        ' But Delete Flag isn't to the object.
                        ' => Don't use ArrayIndex.
                        '=========================================================
                        For Each sourceItem As Src.Device.Address.CAbbr In sourceList
                            ' A source entry uses a slot only when its V30 flag is Registered,
                            ' Modified or Appended and its send mode passes IsEnableSendMode.
                            ' Continuing the example with three source entries where the second is
                            ' NotRegistered: the first fills slot 1, the second is skipped and the
                            ' third fills slot 3.
                            Select Case sourceItem.EditFlag
                                Case Src.Device.Common.CEnumDefine.EEditFlag.Registered, Src.Device.Common.CEnumDefine.EEditFlag.Modified, Src.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If IsEnableSendMode(sourceItem) Then
                                        ' Slots are used strictly in order, and the move stops once
                                        ' the recorded slots are used up. Slots left over after the
                                        ' source runs out keep their old contents.
                                        If intDestIndexCount >= intReEditCount Then Exit For
                                        ' The slot's existing V54 object is passed in, so
                                        ' ConvertItem overwrites its fields in place. Its
                                        ' ReferLicence is replaced, and its WebDavMode settings
                                        ' are kept as they were.
                                        ConvertItem(sourceItem, destList.Item(ReEdit_ArrayIndex(intDestIndexCount)))
                                        intDestIndexCount = intDestIndexCount + 1
                                    End If
                                ' Source entries with any other flag are skipped without using a
                                ' slot.
                                Case Else
                                    'Do Nothing
                            End Select
                        Next
                    End If
                End If
            End With


            ' Number of slots overwritten, from 0 up to the number of recorded slots; 2 in the
            ' example above.
            Return intDestIndexCount
        End Function

        '------------------------------------------------------------------------------
        '''<summary>
        '''  Check whether a SendMode can be converted or not.
        '''</summary>
        '''<param name="source">Conversion source.</param>
        '''<returns>TRUE=Possible, FALSE=Impossible.</returns>
        '''<remarks></remarks>
        '''<histroy>
        ''' <para>09.12.09 : Created.</para>
        '''</histroy>
        '------------------------------------------------------------------------------
        Private Shared Function IsEnableSendMode(ByVal source As Src.Device.Address.CAbbr) As Boolean
            ' NotRegistered gives False, reached through the empty body of the first matching Case
            ' and the Boolean default return value. Every other send mode returns True.
            Select Case source.WhatIsMySendMode
                '----------------------------
                'Can't conversion objects. 
                '----------------------------
                Case Src.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case Src.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Case Src.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True
            End Select
        End Function

        '------------------------------------------------------------------------------
        '''<summary>
        '''  Convert method to "V30 Unity - V54 Unity"
        '''</summary>
        '''<param name="source">Conversion source.</param>
        '''<param name="dest">Conversion destination.</param>
        '''<returns>Conversion result.</returns>
        '''<remarks></remarks>
        '''<histroy>
        ''' <para>09.11.17 : Created.</para>
        ''' <para>09.11.25 : LDAP editing.</para>
        ''' <para>09.12.09 : belonging conversion.</para>
        ''' <para>09.12.09 : Add .SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo</para>
        ''' <para>09.12.09 : if (source.EditFlag = Src.Device.Common.CEnumDefine.EEditFlag.NoError)
        '''                               Then .EditFlag = Dst.Device.Common.CEnumDefine.EEditFlag.DoAdd
        '''                               Else .EditFlag = ChengeEditFlag(source.EditFlag)</para>
        ''' <para>10.09.30 : 不要な[.SendConfiguration.AddressInfo.ToInfo]代入削除</para>
        '''</histroy>
        '------------------------------------------------------------------------------
        Public Shared Function ConvertItem( _
            ByVal source As Src.Device.Address.CAbbr, _
            ByRef dest As Dst.Device.Address.CAbbr _
            ) As Dst.Device.Address.CAbbr

            ' dest is ByRef, so a newly created entry also goes back to the caller's variable.
            ' When an existing entry is given, every nested object except ReferLicence is updated
            ' in place rather than replaced.
            If (dest Is Nothing) Then dest = New Dst.Device.Address.CAbbr
            With dest

                '==================
                ' CAbbr members
                '==================
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '==================
                ' ReferLicence
                '==================
                .ReferLicence = New Dst.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"                     'Conversion source is No referlicence. Fixed Level
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"                            'Conversion source is No referlicence. Fixed 0.


                '==================
                ' SendConfiguration
                '==================
                With .SendConfiguration
                    ' SendGroup, the notification settings and the target address type are copied
                    ' as they are; none of these values is mapped.
                    .SendGroup = source.SendConfiguration.SendGroup

                    '----------------------------------------
                    ' NotificationMode
                    '----------------------------------------
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        '----------------------
                        ' EmailMode.
                        '----------------------
                        With .EmailMode
                            ' This notification e-mail target is a separate field from the address
                            ' e-mail target set under AddressInfo, and each is copied from its own
                            ' source field.
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '----------------------------------------
                    ' EmailInfo
                    '----------------------------------------
                    With .EmailInfo
                        ' Subject and contents are carried as numbers and copied unchanged.
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '----------------------------------------
                    ' AddressInfo
                    '----------------------------------------
                    With .AddressInfo

                        ' SendMode is copied unchanged, so any V30 value other than NotRegistered
                        ' reaches V54 as is. All the mode-specific settings below are copied
                        ' whether or not they match that mode.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '----------------------
                        ' EmailMode.
                        '----------------------
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        '----------------------
                        ' FtpServerMode
                        '----------------------
                        With .FtpServerMode
                            ' FTP and SMB credentials are copied exactly as stored, with no change
                            ' of form.
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        '----------------------
                        ' SmbMode
                        '----------------------
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        '----------------------
                        ' BoxMode
                        '----------------------
                        With .BoxMode
                            ' The box is identified by both name and ID; both are copied and
                            ' neither is looked up.
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        '----------------------
                        ' FaxMode
                        '----------------------
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        '----------------------
                        ' IfaxMode
                        '----------------------
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        '----------------------
                        ' SipFaxMode
                        '----------------------
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        '----------------------
                        ' IPAddressFaxMode
                        '----------------------
                        With .IPAddressFaxMode
                            ' The IP-address fax host and port pair is copied as stored, with no
                            ' validation.
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' The entry number and the group number inside AddressInfo are copied
                        ' separately from the top-level AbbrNo.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '----------------------
                        ' WebDavMode
                        '----------------------
                        With .WebDavMode
                            'V54 Unity Created.
                        End With

                    End With

                End With

            End With

            '==================
            ' FaxConfiguration
            '==================
            With dest.FaxConfiguration

                '--------------------
                ' NetworkFaxMode.
                '--------------------
                With .NetworkFaxMode
                    ' FaxConfiguration is written through dest directly, outside the earlier With
                    ' block. Every fax setting is copied unchanged except the I-FAX capability and
                    ' resolution values further down.
                    .Model = source.FaxConfiguration.NetworkFaxMode.Model
                End With

                '--------------------
                ' FaxCommonMode.
                '--------------------
                With .FaxCommonMode

                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    '--------------------
                    ' CommLine.
                    '--------------------
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    ' The ECM and V.34 modem flags keep their OFF-named sense on both sides, so
                    ' they are copied without negation.
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    '--------------------
                    ' InOutSide.
                    '--------------------
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                End With

                '--------------------
                ' FaxSendMode.
                '--------------------
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    '--------------------
                    ' Timer
                    '--------------------
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                        '--------------------
                        ' TimeAccessValue
                        '--------------------
                        With .TimeAccessValue
                            ' The timer's hour and minute are copied as two separate values, with
                            ' no range check.
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With

                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                '----------------------------------------
                ' IfaxMode (Own Fax configuration)
                '----------------------------------------
                With .IfaxMode

                    '======================
                    ' CIfaxCapability
                    '======================
                    With .Capability
                        ' Capability and resolution values pass through CCommon.ChengeBoolean
                        ' before being stored in the Is-prefixed V54 properties. Paper width and
                        ' compression are copied directly, as their source properties already
                        ' carry the same Is names.
                        .IsIfaxCapability = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                        '----------------------
                        ' ResolutionCapability
                        '----------------------
                        With .ResolutionCapability
                            .IsResol200_100 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        '----------------------
                        ' PaperWidthList
                        '----------------------
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        '----------------------
                        ' Compression
                        '----------------------
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With
                End With
            End With

            ' The edit flag is set last, after every other field, and is mapped through
            ' CCommon.GetEditFlag rather than copied, since the source and destination use
            ' separate enum types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' Returns the same object as dest, whether it was passed in or created here.
            Return dest
        End Function
#End Region

    End Class
End Namespace
