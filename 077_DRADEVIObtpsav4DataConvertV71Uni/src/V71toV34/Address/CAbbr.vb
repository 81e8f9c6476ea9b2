' Converts V71 speed-dial entries into the V34 model along two paths. CreateCollection and
' MoveCollection check each entry with IsEnableSendMode and copy it field by field with
' ConvertItem. ConvertItem either builds a new V34 entry or overwrites one that is passed in.
' MoveCollection reuses existing V34 entries in place: it first collects the indexes of modified
' or deleted destination slots, then fills them in order from qualifying source entries. The
' Convert overloads take a different route: they default a new V34 object and copy through
' CTransferByReflection. Every path ends by mapping the edit flag through
' Common.CCommon.GetEditFlag.
Namespace V71toV34.Address
    ''' <summary>
    ''' Maps V71 speed-dial entries to the V34 model. CreateCollection and MoveCollection drop
    ''' entries whose send mode is Email, Ifax or IPAddressFax. Convert keeps them.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Builds a fresh V34 collection in the source's order, and an empty source yields an empty
        ''' collection. Passing Nothing as dest makes ConvertItem allocate a new entry for each
        ''' item, and its return value hands that entry to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

            Dim destCollection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            Dim result As Boolean

            For Each item In sourceList
                result = IsEnableSendMode(item)
                If (result = True) Then
                    ' Email、IFax 以外ならば、copy
                    destCollection.Add(ConvertItem(item, Nothing))
                Else
                    ' Email、IFax ならば、変換しない（何もしない）
                End If
            Next item

            Return destCollection
        End Function


        ''' <summary>
        ''' Writes qualifying V71 entries over existing V34 entries of destList instead of adding
        ''' new ones, and returns how many were written. Only destination entries at or after
        ''' intStartIndex whose flag is Modified or Deleted act as slots, and they are filled in
        ''' ascending index order. Example: destList has 5 entries and intStartIndex is 2, and the
        ''' flags at 2, 3 and 4 are Modified, another value and Deleted, so the slots are 2 and 4.
        ''' Three qualifying source entries then fill 2 and 4, the third finds no slot, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer

            ' Holds the indexes of destination slots and grows one element at a time with ReDim
            ' Preserve. intCount is its length; when no slot is found it stays 0 and array stays
            ' Nothing.
            Dim array() As Integer = Nothing
            Dim intCount As Integer = 0

            Dim obj69 As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr
            Dim bResult As Boolean
            ' Counts the slots already filled; it is both the next position in array and the
            ' return value.
            Dim i3410 As Integer = 0

            ' source69 holds the flags of destList items and dest3410 holds those of sourceList
            ' items, and each is compared against the other version's enum.
            Dim source69 As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            Dim dest3410 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            With destList

                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If (intStartIndex < .Count) Then
                    '編集で処理しわけて、配列に格納する
                    For i = intStartIndex To .Count - 1
                        ' The flag is cast through Integer and matched against V71 enum members.
                        ' This relies on the V34 and V71 EEditFlag values being numerically equal.
                        source69 = CType(.Item(i).EditFlag, Integer)
                        ' Modified and Deleted destination entries become slots, and this method
                        ' leaves entries with any other flag untouched.
                        Select Case source69
                            Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve array(intCount)
                                array(intCount) = i
                                intCount += 1
                            Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve array(intCount)
                                array(intCount) = i
                                intCount += 1
                        End Select
                    Next i

                    '存在すれば処理をする
                    If (intCount > 0) Then
                        ' Runs only when at least one slot exists, so array is never indexed while
                        ' it is Nothing.
                        For Each obj69 In sourceList

                            ' The same numeric match is made here, from the V71 flag to V34 enum
                            ' members. Entries with any other flag take no slot.
                            dest3410 = CType(obj69.EditFlag, Integer)

                            Select Case dest3410

                                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' Email、IFax 以外ならば、copy
                                    bResult = IsEnableSendMode(obj69)
                                    ' An entry whose send mode is filtered out is skipped without
                                    ' using a slot, so the next qualifying entry takes that slot.
                                    If bResult = True Then
                                        ' Once every slot is filled, the next qualifying source
                                        ' entry ends the loop, and later entries are not examined.
                                        If i3410 >= intCount Then Exit For
                                        ' ConvertItem overwrites the top-level AbbrNo with the
                                        ' source number, so the slot's own number is saved here
                                        ' and written back afterwards. The AbbrNo inside
                                        ' SendConfiguration.AddressInfo is not restored and keeps
                                        ' the source value.
                                        Dim strAbbrNo As String = .Item(array(i3410)).AbbrNo
                                        ' Because the slot entry is not Nothing, ConvertItem
                                        ' writes into that same object rather than creating a new
                                        ' one.
                                        ConvertItem(obj69, .Item(array(i3410)))
                                        .Item(array(i3410)).AbbrNo = strAbbrNo
                                        i3410 += 1
                                    End If

                                Case Else
                                    '指定している項目以外は何もしない
                            End Select

                        Next
                    End If
                End If

            End With

            ' Also returns 0 when no slot exists or no source entry qualifies; otherwise the
            ' result is at most intCount.
            Return i3410
        End Function


        ''' <remarks>Email、IFax 以外ならば、true</remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As Boolean
            ' Reads the send mode from WhatIsMySendMode, and the result decides whether
            ' CreateCollection and MoveCollection copy the entry at all.
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.Email, _
                     DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.Ifax, _
                     DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.SendModeType.IPAddressFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies a fixed list of fields from source onto dest and returns dest. When dest is
        ''' Nothing, a new V34 entry is created and, because dest is ByRef, also handed back to the
        ''' caller. Otherwise the caller's object is updated in place, and fields not listed here
        ''' keep their previous values. A Nothing sub-object anywhere along the copied paths in
        ''' source raises NullReferenceException.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr()
            End If

            Dim destObject As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr = dest

            ' 宛先短縮番号
            destObject.AbbrNo = source.AbbrNo
            destObject.Name = source.Name
            destObject.SearchKey = source.SearchKey
            destObject.IsWellUse = source.IsWellUse
            destObject.EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced by a new object rather than updated, so anything a reused
            ' dest held there is discarded. Only ReferPossibleLevel comes from source, and the
            ' other two members get fixed values.
            destObject.ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.Parameter.CReferLicence
            destObject.ReferLicence.UseReferLicence = "Level"
            destObject.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            destObject.ReferLicence.ReferGroupNo = "0"

            ' 送信設定
            With destObject.SendConfiguration
                ' Send configuration is copied member by member, with nested With blocks that
                ' mirror the V34 object graph. Each With target is read from the destination, so
                ' these sub-objects must already exist on it or the member access throws.
                .SendGroup = source.SendConfiguration.SendGroup

                ' 宛先設定
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                With .AddressInfo

                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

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

                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' This AbbrNo is the one inside AddressInfo, separate from the
                    ' destObject.AbbrNo set at the top.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'SMIME証明書
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With

            ' Fax configuration follows the same member-by-member copy; within it, the only
            ' changes in value are the CommLine rewrite and the resolution strings turned into
            ' Booleans.
            With destObject.FaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' Equals is called on the source Line, so it must be non-Nothing or a
                        ' NullReferenceException is thrown. Line is copied unchanged above; only
                        ' the CommLine value becomes None.
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                           source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            .CommLine = "None"
                        End If
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' The V71 resolution flags are strings and V34 expects Booleans.
                            ' ChengeBoolean sets how the text maps.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        With .PaperCapability
                            'Resol8_15は削除

                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With

                End With

            End With

            ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than assigned
            ' directly from the V71 value.
            destObject.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

        ''' <summary>
        ''' Turns a V71 resolution string into a Boolean. An empty string, or Nothing (which the VB
        ''' = operator treats as empty), gives False. Other text goes through CBool, so "True",
        ''' "False" and numeric strings convert, with any nonzero number giving True, while any
        ''' other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Converts every entry through the reflection-based overload below instead of ConvertItem,
        ''' keeping source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection

            Dim destCollection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr

            For Each item In sourceList
                destCollection.Add(Convert(item))
            Next item

            Return destCollection
        End Function

        ''<summary>
        ''<para>DataObjectV34.Device.Address.CAbbrを複製する</para>
        ''</summary>
        ''<checkpoint>
        '''【内容】：プロパティを1:1となること。
        ''</checkpoint>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr

            ' SetDefault runs before Transfer, so the reflection copy lands on a defaulted object.
            ' EditFlag is assigned last, so the mapped value replaces whatever Transfer wrote
            ' there.
            Dim destCollection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
            destCollection.SetDefault(True)
            ' destObject is an Object-typed alias of the same new instance, and it is the form in
            ' which the instance is handed to Transfer.
            Dim destObject As Object = destCollection
            CTransferByReflection.Transfer(source, destObject)

            destCollection.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return destCollection
        End Function

    End Class
End Namespace
