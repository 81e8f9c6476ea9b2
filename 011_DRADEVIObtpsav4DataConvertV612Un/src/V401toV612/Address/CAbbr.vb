' Converts short-dial address entries from the V401 device model into the V612 model.
' CreateCollection builds a fresh collection from only the entries whose send mode is not
' NotRegistered, and ConvertItem makes each one by copying fields one by one. MoveCollection
' instead writes converted source entries over existing destination entries flagged Modified or
' Deleted, and each slot keeps its own AbbrNo. The Convert overloads copy every entry without
' filtering, using a reflection transfer after the destination's defaults are set. Every path maps
' EditFlag through CCommon.GetEditFlag instead of copying it.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V401toV612.Common


Namespace V401toV612.Address

''' <summary>
''' 短縮先設定（Device）の変換を定義します
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

    ''' <summary>
    ''' CAbbrコレクションへの変換
    ''' </summary>
    ''' <param name="sourceList">移動元CAbbrコレクション</param>
    ''' <returns>先CAbbrコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection
        ' A new collection is made on each call, so an empty source gives an empty result.
        Dim destList As New DataObjectV612.Device.Address.CAbbrCollection

        For Each item As DataObjectV401.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is NotRegistered are dropped. The result can therefore be
            ' shorter than sourceList, and its positions need not line up with the source.
            If (CAbbr.IsEnableSendMode(item)) Then
                ' Passing Nothing makes ConvertItem allocate a fresh destination object, which it
                ' returns.
                destList.Add(ConvertItem(item, Nothing))
            End If
        Next

        Return destList
    End Function
    ''' <summary>
    ''' （Devive）→（Editor）へのCollectionレベルの転記
    ''' （Editorの入力対象にするEditFlag含む）
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換先</param>
    ''' <param name="intStartIndex">変換開始位置</param>
    ''' <returns>変換数</returns>
    ''' <remarks>更新のみ対象</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection, ByRef destList As DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        ' insertArrayIndex counts the saved slots and intArrCount counts the slots already filled.
        ' intArrCount never exceeds insertArrayIndex, and it is also the return value.
        Dim insertArrayIndex As Integer = 0
        ' This array stays Nothing until the first matching slot. The second pass runs only when
        ' insertArrayIndex is above zero, so the array is never read while it is Nothing.
        Dim intArrIndex As Integer()
        Dim intArrCount As Integer = 0

        '1パス目：EditFlgが「変更」「削除」のインデックスを退避
        If (intStartIndex <= destList.Count - 1) Then
            ' Only slots at or after intStartIndex are candidates, and earlier entries are left
            ' untouched. When intStartIndex is past the end, nothing is scanned and 0 is returned.
            For i = intStartIndex To destList.Count - 1
                If (destList(i).EditFlag = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted OrElse _
                    destList(i).EditFlag = DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    ' The array grows by one element per match, so it ends exactly
                    ' insertArrayIndex long and holds slot indexes in ascending order.
                    ReDim Preserve intArrIndex(insertArrayIndex)
                    intArrIndex(insertArrayIndex) = i
                    insertArrayIndex = insertArrayIndex + 1
                End If
            Next

            '2パス目：////EditFlg状態をみてオブジェクト更新を行う
            If (insertArrayIndex > 0) Then
                ' Source entries fill the saved slots in source order. Example: destList has 5
                ' entries, intStartIndex is 2, entry 2 is Modified and entry 4 is Deleted, so the
                ' saved slots are {2, 4}. Take source entries A Registered, B with a NotRegistered
                ' send mode, C Modified and D Deleted. A overwrites slot 2, B is skipped, C
                ' overwrites slot 4, D finds no slot left, and 2 is returned.
                For Each item As DataObjectV401.Device.Address.CAbbr In sourceList
                    Select Case item.EditFlag
                        ' Source entries with any other EditFlag never use up a slot.
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Both conditions must hold. An entry with a NotRegistered send mode
                            ' is passed over without using up a slot.
                            If (CAbbr.IsEnableSendMode(item)) AndAlso intArrCount < insertArrayIndex Then
                                ' Qualifying entries beyond the saved slots are not moved.
                                Dim strAbbrNo As String = destList(intArrIndex(intArrCount)).AbbrNo
                                ' The slot already holds an object, so ConvertItem fills that
                                ' object in place. It also copies the source AbbrNo and EditFlag
                                ' over it. That is why the slot's AbbrNo is saved first and put
                                ' back on the next line, while the converted EditFlag stays.
                                ConvertItem(item, destList(intArrIndex(intArrCount)))
                                destList(intArrIndex(intArrCount)).AbbrNo = strAbbrNo
                                intArrCount = intArrCount + 1
                            End If
                    End Select
                Next
            End If


        End If

        ' This is the number of destination slots overwritten, from 0 up to the number of Modified
        ' or Deleted slots found.
        Return intArrCount

    End Function

    ''' <summary>
    ''' Returns False only when the entry's send mode from WhatIsMySendMode is NotRegistered, and
    ''' True for every other send mode. CreateCollection and MoveCollection use it to skip such
    ''' entries.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV401.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode()
            Case DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' CAbbrオブジェクトへの変換(Device -> Editor)
    ''' </summary>
    ''' <param name="source">ADAbbr</param>
    ''' <param name="dest">Abbr</param>
    ''' <returns>短縮先設定（Editor）</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.Address.CAbbr, ByRef dest As DataObjectV612.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr

        ' When dest is Nothing, a new object is created and handed back through the ByRef
        ' parameter as well as returned. Otherwise the given object is overwritten in place.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.Address.CAbbr
        End If

        With dest

            ' Fields are copied one at a time. Any member of dest not assigned below keeps its
            ' previous or default value.
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            '↑2011.07.13以下　追加
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            '（次期案件対応後（ESP連携でも必要））2012.02.20追加
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            '（次期案件対応後（ESP連携でも必要））2012.02.20追加以上
            '================================================================================
            ' 20120430 Addition
            '================================================================================
            .ReferLicence = New DataObjectV612.Device.Address.Parameter.CReferLicence
            ' ReferLicence is replaced with a new object rather than copied. Only the referable
            ' level comes from the source, while the mode is fixed to Level and the group number
            ' to 0, whatever the source held.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            '================================================================================
            With .SendConfiguration

                ' Unlike ReferLicence, the nested configuration objects of dest are written into
                ' as they stand rather than replaced, so dest has to already hold them.
                .SendGroup = source.SendConfiguration.SendGroup

                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    '↑2011.07.13以下　追加
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    '↑2011.07.13
                End With

                '↑2011.07.13以下　追加
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                '↑2011.07.13
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                '↑2012.03.09追加以下

                With .AddressInfo

                    ' The settings of every transport mode are copied regardless of SendMode, so
                    ' modes that are not in use carry their source values too.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    '↑2011.07.13以下　追加
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    '↑2011.07.13

                    '↑2012.03.09追加以下
                    With .FtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        '↑2011.07.13以下　追加
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        '↑2011.07.13
                        '↑2012.03.09追加以下
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        '↑2012.03.09追加以上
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

                    ' These AbbrNo and GroupAbbrNo values inside AddressInfo are copied as they
                    ' stand. MoveCollection restores only the top-level AbbrNo, not these.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    '↓2011.07.13以下　追加
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    '↑2011.07.13
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            With .FaxConfiguration
                '================================================================================
                ' 20120418 Addition
                ' [CSV1.5]機種によるCEファックス機能制限 に対応
                '================================================================================
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                '================================================================================
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    '回線設定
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
                            ' The resolution values from the source go through ChengeBoolean. An
                            ' empty value gives False, True or False text converts directly, a
                            ' numeric string gives True when it is nonzero, and text that VB
                            ' cannot convert to Boolean raises InvalidCastException.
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

            ' EditFlag is mapped through CCommon.GetEditFlag rather than copied, because the V401
            ' and V612 flags are separate enumeration types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With

        ' This is the same object that dest refers to after the call.
        Return dest

    End Function
    ''' <summary>
    ''' The empty string is the only case handled before conversion. Every other value goes through
    ''' VB's string-to-Boolean conversion.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function
    ''' <summary>
    ''' Converts every entry with no send-mode filter, unlike CreateCollection, and uses reflection
    ''' instead of ConvertItem. The result keeps the source order and count.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV612.Device.Address.CAbbrCollection

        Dim destList As New DataObjectV612.Device.Address.CAbbrCollection

        For Each sourceAbbr As DataObjectV401.Device.Address.CAbbr In sourceList
            destList.Add(Convert(sourceAbbr))
        Next

        Return destList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CAbbr) As DataObjectV612.Device.Address.CAbbr
        Dim dest As New DataObjectV612.Device.Address.CAbbr
        ' Defaults are set before the transfer, so members the transfer does not write keep their
        ' V612 defaults. EditFlag is assigned after the transfer, so the mapped value replaces
        ' whatever the transfer left in it.
        dest.SetDefault(True)
        'リフレクション
        CTransferByReflection.Transfer(source, CObj(dest))
        'EditFlag
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class

End Namespace
