' Converts V55 speed-dial address entries into V69 entries, either as fresh objects or by writing
' into free slots of an existing V69 list. CreateCollection and MoveCollection both filter sources
' with IsEnableSendMode and copy each kept entry with ConvertItem, which maps the nested send, fax
' and i-fax settings field by field. Convert instead copies fields by reflection onto a defaulted
' V69 object and does not filter. Every path sets the V69 edit flag from the source flag through
' CCommon.GetEditFlag as the final step.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V55toV69.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V55toV69.Address
    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V69 collection in source order, converting only entries whose send mode is
        ''' not NotRegistered, so an empty source or one with only unregistered entries yields an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V55.Device.Address.CAbbrCollection) As V69.Device.Address.CAbbrCollection

            Dim rtnValue As New V69.Device.Address.CAbbrCollection
            Dim src As V55.Device.Address.CAbbr
            For Each src In sourceList
                If IsEnableSendMode(src) = True Then
                    ' Passing Nothing makes ConvertItem create the V69 object, so each added item
                    ' is new and shares nothing with any other list.
                    rtnValue.Add(ConvertItem(src, Nothing))
                End If
            Next
            Return rtnValue
        End Function

        ''' <summary>
        ''' Fills reusable slots of destList from intStartIndex onward with qualifying V55 entries
        ''' and returns how many were written. For example, with five destination entries, a start
        ''' index of 2 and flags Registered, Modified and NotRegistered at indexes 2 to 4, the slots
        ''' are 2 and 4. Three qualifying sources then fill index 2 and index 4 in that order, the
        ''' third source is dropped, and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection( _
                            ByVal sourceList As V55.Device.Address.CAbbrCollection, _
                            ByRef destList As V69.Device.Address.CAbbrCollection, _
                            ByVal intStartIndex As Integer) As Integer

            Dim Cursor As Integer
            Dim src As V55.Device.Address.CAbbr
            Dim intCountMove As Integer = 0
            Dim intArrayTarget As Integer()
            Dim intIndexArray As Integer

            ' データ詰め整理フラグイニシャライズ
            intIndexArray = 0

            ' Nothing is written, and 0 is returned, unless intStartIndex is at or below the last index
            ' of destList.
            If intStartIndex <= destList.Count - 1 Then
                ' Only entries flagged Registered or NotRegistered become target slots, and their
                ' indexes are kept in ascending order, so sources are placed into the lowest free
                ' index first.
                For Cursor = intStartIndex To destList.Count - 1
                    Select Case destList(Cursor).EditFlag
                        Case V69.Device.Common.CEnumDefine.EEditFlag.Registered, V69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            ReDim Preserve intArrayTarget(intIndexArray)
                            intArrayTarget(intIndexArray) = Cursor
                            ' intArrayTarget is only allocated when a slot matches, which is why
                            ' the fill loop below runs only when intIndexArray is greater than
                            ' zero.
                            intIndexArray = intIndexArray + 1
                    End Select
                Next
                ' データ詰め整理件数で判定
                If intIndexArray > 0 Then
                    ' Iterateする
                    For Each src In sourceList
                        ' Sources flagged Modified or Deleted are the only ones taken, so
                        ' unchanged entries are never copied into a slot even if their send mode
                        ' is set.
                        Select Case src.EditFlag
                                ' 新規追加、編集と削除のみ取り込む
                            Case EEditFlag.Modified, EEditFlag.Modified, EEditFlag.Deleted
                                ' macで来たものがNoSetでなければ詰める
                                If IsEnableSendMode(src) = True AndAlso intCountMove < intIndexArray Then
                                    ' Qualifying sources beyond the free slots are not moved. The slot's
                                    ' existing object is filled in place, so fields ConvertItem
                                    ' does not set keep their old values.
                                    Dim strAbbrNo As String = destList(intArrayTarget(intCountMove)).AbbrNo
                                    ConvertItem(src, destList(intArrayTarget(intCountMove)))
                                    ' ConvertItem writes the source's AbbrNo onto the slot.
                                    ' Restoring the saved value keeps each slot's own number,
                                    ' while the edit flag taken from the source stays.
                                    destList(intArrayTarget(intCountMove)).AbbrNo = strAbbrNo
                                    ' The move count also serves as the position of the next free
                                    ' slot in intArrayTarget.
                                    intCountMove = intCountMove + 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' This is 0 when the start index is past the end, when no slot is free or when no
            ' source qualifies.
            Return intCountMove
        End Function

        ''' <summary>
        ''' Returns False only when the source's send mode is NotRegistered. Every other mode
        ''' returns True, which lets the entry be converted or moved.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V55.Device.Address.CAbbr) As Boolean

            Select Case source.WhatIsMySendMode
                Case V55.Device.Common.CEnumDefine.SendModeType.NotRegistered, V55.Device.Common.CEnumDefine.SendModeType.NotRegistered, V55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Copies one V55 entry into dest field by field and returns dest. The caller's reference
        ''' is replaced by a new object only when dest is Nothing, so a passed object is updated in
        ''' place. Both CreateCollection and MoveCollection rely on this behaviour.
        ''' </summary>
        Public Shared Function ConvertItem( _
                        ByVal source As V55.Device.Address.CAbbr, _
                        ByRef dest As V69.Device.Address.CAbbr) As V69.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New V69.Device.Address.CAbbr
            End If
            With dest
                ' インスタンスのコピー
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' 参照ライセンスについては無効でダウンロードされてくる
                ' デフォルト値を使用する
                .ReferLicence = New V69.Device.Address.Parameter.CReferLicence
                ' The source's ReferLicence object is replaced, not updated. UseReferLicence is
                ' always "Level" and ReferGroupNo is always "0", and only ReferPossibleLevel is
                ' carried over from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' These nested With blocks assign into sub-objects that dest already holds rather
                ' than creating them, so settings that are not listed here keep whatever values
                ' dest had.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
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
                        ' 追加仕様
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' Both the entry-level AbbrNo and the AbbrNo inside AddressInfo are copied
                        ' from the source, and MoveCollection restores only the entry-level one.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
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
                                ' The V55 resolution flags are strings while the V69 ones are
                                ' Boolean. ChengeBoolean turns an empty string into False, so a
                                ' missing value switches that resolution off.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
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

                ' 更新フラグのコピー
                .EditFlag = V55toV69.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Because dest is ByRef, the returned object is the same one the caller's variable now
            ' refers to, including when it was created above.
            Return dest

        End Function
        ' 以下ADD対応は、IfaxModeのResolutionCapabilityの値(BOOL)をStringに変更するため
        '         WorksheetのEnableResolution(IfaxMode)の値が、3は、BOOL値では,6  0は,False 1は,Trueである。
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Non-empty text goes through the VB string-to-Boolean conversion. "True" and "False"
            ' in any case map to themselves and a number maps to True unless it is zero, so "0"
            ' gives False and "1" or "3" gives True. Any other text raises InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function

        ''' <summary>
        ''' Converts every entry with no send-mode filter, unlike CreateCollection, so NotRegistered
        ''' entries are kept.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V55.Device.Address.CAbbrCollection) As V69.Device.Address.CAbbrCollection
            Dim rtnVelue As New V69.Device.Address.CAbbrCollection
            Dim src As V55.Device.Address.CAbbr
            For Each src In sourceList
                rtnVelue.Add(Convert(src))
            Next
            Return rtnVelue

        End Function
        Public Shared Function Convert(ByVal source As V55.Device.Address.CAbbr) As V69.Device.Address.CAbbr

            Dim rtnValue As New V69.Device.Address.CAbbr
            ' Defaults are applied before the reflection copy, so any V69 member the copy does not
            ' reach keeps its default value.
            rtnValue.SetDefault(True)

            ' リフレクションを使用してフィールドをコピー
            Dim objDest As Object = rtnValue
            CTransferByReflection.Transfer(source, objDest)

            ' 更新フラグの解釈
            rtnValue.EditFlag = V55toV69.Common.CCommon.GetEditFlag(source.EditFlag)

            ' The edit flag was assigned after the transfer, so whatever the copy wrote there is
            ' replaced by the mapped flag.
            Return rtnValue

        End Function

    End Class
End Namespace
