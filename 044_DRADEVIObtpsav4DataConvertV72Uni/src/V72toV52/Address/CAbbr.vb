' Turns V72 abbreviated-destination entries into V52 entries. CreateCollection builds a new
' collection through ConvertItem, keeping only entries that IsEnableSendMode accepts.
' MoveCollection instead writes qualifying source entries into existing destination slots, chooses
' those slots by edit flag, and returns how many it filled. ConvertItem is the shared copier: it
' fills a given destination in place or creates one, and it turns the string resolution flags into
' booleans through ChengeBoolean. The Convert overloads keep every entry and leave all field
' handling to the reflection transfer.
Namespace V72toV52.Address
''' <summary>
''' Converts abbreviated destinations from V72 to V52 objects by two routes: ConvertItem copies
''' named fields one by one, while Convert copies by reflection over defaults. Only CreateCollection
''' and MoveCollection drop entries by send mode.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' 変換対象の要素を変換し、CAbbrCollectionを作る
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV52.Device.Address.CAbbrCollection

        ' Entries are added in source order and rejected ones leave no gap, so positions in the
        ' result can differ from positions in the source.
        Dim p_Result As New DataObjectV52.Device.Address.CAbbrCollection()

        For Each p_Abbr As DataObjectV72.Device.Address.CAbbr In sourceList
            ' Passing Nothing makes ConvertItem build a new V52 object for each accepted entry.
            If IsEnableSendMode(p_Abbr) Then
                Call p_Result.Add(ConvertItem(p_Abbr, Nothing))
            End If
        Next

        Return p_Result
    End Function

    ''' <summary>
    ''' CabbrCollectionを移送するメソッド
    ''' </summary>
    ''' <param name="sourceList">移送元CabbrCollection</param>
    ''' <param name="destList">移送先CabbrCollection</param>
    ''' <param name="intStartIndex">移送先のstartIndex</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection, ByRef destList As DataObjectV52.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' intPos counts the source entries written so far, and it also serves as the index of the
        ' next slot to use in strAbbrNoAry.
        Dim intPos As Integer = 0
        Dim i As Integer
        ' strAbbrNoAry holds positions in destList, not numbers. It grows by one element at a time
        ' through ReDim Preserve and stays Nothing when no slot qualifies.
        Dim strAbbrNoAry() As Integer = Nothing
        Dim intTmpCount As Integer = 0

        ' 移送を行うことによりAbbrNoを飛び飛びでなくしたいため、先に移送先の移送対象であるEditFlagを持つAbbrNoを収集する
        If intStartIndex < destList.Count Then
            ' Scanning starts at intStartIndex, so entries before it are never overwritten.
            For i = intStartIndex To destList.Count - 1
                ' Only destination entries flagged Modified or Registered become slots, and slot
                ' order follows destList order.
                Select Case destList(i).EditFlag
                    Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                        ReDim Preserve strAbbrNoAry(intTmpCount)
                        strAbbrNoAry(intTmpCount) = i
                        intTmpCount += 1
                End Select
            Next

            ' 移送先に移送対象が存在する場合、移送処理を開始する
            If intTmpCount > 0 Then
                ' Source entries are read in order, so the earliest qualifying ones take the
                ' earliest slots.
                For Each p_Abbr As DataObjectV72.Device.Address.CAbbr In sourceList
                    Select Case p_Abbr.EditFlag
                        ' Source entries flagged Appended, Modified or Registered are candidates;
                        ' entries with any other flag are passed over and use no slot.
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                            If IsEnableSendMode(p_Abbr) Then

                                ' This check runs only after a candidate passes the send-mode
                                ' test, so the loop ends when a further convertible entry would
                                ' need a slot that does not exist. Example: destList has 6
                                ' entries, the start is 2, and positions 2 to 5 are flagged
                                ' Registered, other, Modified, other, which gives slots 2 and 4.
                                ' With three convertible candidates, slots 2 and 4 are filled, the
                                ' third candidate exits the loop, and 2 is returned.
                                If intPos >= intTmpCount Then Exit For
                                ' The existing entry is passed in, so ConvertItem overwrites its
                                ' listed fields in place, AbbrNo included. Any field that
                                ' ConvertItem does not assign keeps the value the slot already
                                ' had.
                                ConvertItem(p_Abbr, destList(strAbbrNoAry(intPos)))
                                intPos += 1
                            End If
                    End Select
                Next
            End If

        End If

        ' Returns the number of slots filled, which is at most the number of slots found. It is 0
        ' when intStartIndex is not below destList.Count, when no slot qualifies, or when no
        ' candidate passes.
        Return intPos
    End Function

    ''' <summary>
    ''' 変換対象かを返す
    ''' 
    ''' SendMode.Regist、SMBPrint、BoxRegistの場合はFalseを返却
    ''' それ以外の場合はTrueを返却 
    ''' </summary>
    ''' <param name="source">種別判定する要素</param>
    ''' <returns>変換対象の場合True</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV72.Device.Address.CAbbr) As Boolean
        ' Only a NotRegistered result from WhatIsMySendMode gives False; every other send mode
        ' counts as convertible.
        Select Case source.WhatIsMySendMode()
            Case DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' 要素を移送するクラス
    ''' 移送項目：
    ''' UnityObject.CAbbrからV5.21.3へ
    ''' </summary>
    ''' <param name="source">移送元データ</param>
    ''' <param name="dest">移送先データ</param>
    ''' <returns>V5.21.3のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.Address.CAbbr, _
                                       ByRef dest As DataObjectV52.Device.Address.CAbbr) As DataObjectV52.Device.Address.CAbbr
        ' When given Nothing, a new object is created and, because dest is ByRef, it also goes
        ' back into the caller's variable. When given an existing object, that same object is
        ' filled and returned.
        If (dest Is Nothing) Then
            dest = New DataObjectV52.Device.Address.CAbbr
        End If
        With dest
            ' CAbbr
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced with a new object rather than copied. UseReferLicence is
            ' fixed to Level and ReferGroupNo to 0, and only ReferPossibleLevel comes from the
            ' source.
            .ReferLicence = New DataObjectV52.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' From here on, values are written into the sub-objects dest already holds, so each of
            ' them must exist on dest. Only ReferLicence above is replaced with a new object.
            With .SendConfiguration
                ' CSendConfiguration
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
                    ' CAddressInfo
                    ' 移送
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    With .EmailMode
                        ' CEmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    With .FtpServerMode
                        ' CFtpServerMode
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
                        ' CSmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    With .BoxMode
                        ' CBoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    With .FaxMode
                        ' CFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    With .IfaxMode
                        ' CIfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    With .SipFaxMode
                        ' CSipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    With .IPAddressFaxMode
                        ' CIPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    With .WebDavMode
                        ' CWebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' The address info carries its own AbbrNo and GroupAbbrNo, which are copied
                    ' separately from the top-level AbbrNo.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' CSmimeSetting
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    ' Smime
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            With .FaxConfiguration
                ' CFaxConfiguration
                ' CNetworkFaxMode
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                With .FaxCommonMode
                    ' CFaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        ' CCommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide
                        ' CInOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                With .FaxSendMode
                    ' CFaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    With .Timer
                        ' CTimer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            ' CTimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    ' 移送
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                With .IfaxMode
                    ' CIfaxMode
                    With .Capability
                        ' CCapability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' The V72 resolution flags are strings, while V52 expects booleans.
                            ' See ChengeBoolean for the accepted values.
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
                            ' CCompression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With

            ' Old
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With
        ' CreateCollection adds the returned object to its result, while MoveCollection ignores
        ' the return value and relies on the in-place fill.
        Return dest
    End Function

    ''' <summary>
    ''' 項目を相互変換される
    ''' </summary>
    ''' <param name="strParam">変換前</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' An empty string gives False without calling CBool, and so does Nothing, because VB
        ' string equality treats Nothing as equal to String.Empty.
        Dim bReturn As Boolean = False

        If strParam = String.Empty Then
            bReturn = False
        Else
            ' CBool accepts True or False in any letter case, and it accepts numeric text, where 0
            ' is False and any other number is True. Any other text throws InvalidCastException,
            ' which ConvertItem does not catch.
            bReturn = CBool(strParam)
        End If

        Return bReturn
    End Function

    ''' <summary>
    ''' V72からV52への変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV52.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this overload filters nothing: every source entry yields one
        ' result entry in the same order, whatever its send mode.
        Dim p_Result As New DataObjectV52.Device.Address.CAbbrCollection()

        For Each p_Abbr As DataObjectV72.Device.Address.CAbbr In sourceList
            ' DataObjectV52.Device.Address.CAbbrに更新
            p_Result.Add(Convert(p_Abbr))
        Next

        Return p_Result
    End Function

    ''' <summary>
    ''' V72からV52への変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    ''' ※要素数が一緒のクラスは下記ロジックでコピー可能
    Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CAbbr) As DataObjectV52.Device.Address.CAbbr

        ' SetDefault runs first so that members the reflection transfer does not set keep their
        ' V52 defaults. ConvertItem's fixed ReferLicence values and its boolean conversion of the
        ' resolution flags are not applied on this route.
        Dim p_Result As New DataObjectV52.Device.Address.CAbbr
        p_Result.SetDefault(True)
        ' The result is passed as Object through CObj, and the EditFlag assigned after the
        ' transfer overrides whatever the transfer copied into that member.
        CTransferByReflection.Transfer(source, CObj(p_Result))
        ' Old
        p_Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return p_Result
    End Function

End Class
End Namespace
