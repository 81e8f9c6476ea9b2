' Converts V4.2 abbreviated address entries into the V5.3 form in three ways. CreateCollection
' builds a new V5.3 collection from the source items that IsEnableSendMode accepts, and
' ConvertItem makes each one. MoveCollection writes accepted source items into existing V5.3
' entries flagged Modified or Deleted, and each target keeps its own AbbrNo. ConvertItem does the
' field-by-field copy for both of these paths and uses ChengeBoolean for the string resolution
' flags. The Convert overloads take a reflection-based route that ignores send mode and edit
' state, and every path ends by mapping the edit flag through CCommon.GetEditFlag.
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V42toV53.Address
Public Class CAbbr

    ''' <summary>
    ''' Create all abbr collection.
    ''' </summary>
    ''' <param name="sourceList">Parameter's is original collection of v4.2 </param>
    ''' <returns>Return to CAbbrCollection of V5.3 </returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V42.Device.Address.CAbbrCollection) As V53.Device.Address.CAbbrCollection

        ' Source order is kept, and items that IsEnableSendMode rejects are dropped, so the result
        ' can be shorter than sourceList. The edit flag plays no part in this filter, and an empty
        ' source gives an empty collection. Passing Nothing to ConvertItem makes it create a new
        ' V5.3 object for each item.
        Dim rtnList = New V53.Device.Address.CAbbrCollection
        For Each sourceItem As V42.Device.Address.CAbbr In sourceList
            If (IsEnableSendMode(sourceItem)) Then
                rtnList.Add(ConvertItem(sourceItem, Nothing))
            End If
        Next

        Return rtnList
    End Function
    ''' <summary>
    ''' Move setting said in transmission permission by changed of running mode in abbr collection.
    ''' </summary>
    ''' <param name="sourceList">In parameter 1, original collection of abbr list of v4.2 is entered. </param>
    ''' <param name="destList">In parameter 2, destination collection of v5.3 is entered. </param>
    ''' <param name="intStartIndex">In parameter 3, reading start point is entered. </param>
    ''' <returns>The number of times where the move was carried out is returned.</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V42.Device.Address.CAbbrCollection, ByRef destList As V53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Dim sIndex As Integer
        Dim intChangeIndexes() As Integer = Nothing
        Dim intChangeCnt As Integer = 0
        Dim intMoveCnt As Integer = 0
        ' Runs only when intStartIndex is not past the last index of destList; otherwise no slot is
        ' recorded and 0 is returned.
        If (intStartIndex < destList.Count) Then

            ' The first pass records the index of each destination entry at or after intStartIndex
            ' whose EditFlag is Modified or Deleted. Those two Case branches are empty, so they
            ' leave the Select and reach the recording lines, while every other flag skips ahead.
            ' For example, with Count 5, intStartIndex 2 and flags Modified, Registered, Deleted
            ' at 2 to 4, the result is intChangeIndexes {2, 4} and intChangeCnt 2.
            For sIndex = intStartIndex To destList.Count - 1
                Select Case destList.Item(sIndex).EditFlag
                    Case V53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case Else
                        Continue For
                End Select
                ' The array grows by one for each match, so it always holds exactly intChangeCnt
                ' recorded indexes, in ascending order.
                ReDim Preserve intChangeIndexes(intChangeCnt)
                intChangeIndexes(intChangeCnt) = sIndex
                intChangeCnt += 1
            Next
            If (intChangeCnt > 0) Then
                ' Second pass: each selected source item (no operation, change detail or add
                ' entry) with a supported send mode goes into the next recorded slot in source
                ' order; items beyond the slots are not written.
                For Each sourceItem As V42.Device.Address.CAbbr In sourceList
                    Select Case sourceItem.EditFlag
                        Case V42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             V42.Device.Common.CEnumDefine.EEditFlag.Modified,
                             V42.Device.Common.CEnumDefine.EEditFlag.Appended
                            If (IsEnableSendMode(sourceItem)) Then
                                ' This check comes before the write, so the loop stops once every
                                ' recorded slot is filled and intChangeIndexes is never read past
                                ' its end. In the example with two slots, a third accepted source
                                ' item ends the loop.
                                If (intMoveCnt >= intChangeCnt) Then Exit For
                                ' ConvertItem overwrites AbbrNo with the source's number, so the
                                ' slot's own number is saved here and put back afterwards. The
                                ' slot keeps its position and number but takes every other
                                ' converted field, including the mapped edit flag that replaces
                                ' Modified or Deleted.
                                Dim strAbbrNo As String = destList(intChangeIndexes(intMoveCnt)).AbbrNo
                                ' The existing slot object is passed as dest, so ConvertItem
                                ' updates it in place instead of creating a new one, and its
                                ' return value is not needed.
                                ConvertItem(sourceItem, destList(intChangeIndexes(intMoveCnt)))
                                destList(intChangeIndexes(intMoveCnt)).AbbrNo = strAbbrNo
                                intMoveCnt += 1
                            End If
                    End Select
                Next
            End If
        End If
        ' The count is 0 when no slot qualifies and never exceeds intChangeCnt, however many
        ' source items were accepted.
        Return intMoveCnt
    End Function
    ''' <summary>
    ''' Investigate whether that address kind under V4.2 condition is sending possible in V5.3.
    ''' </summary>
    ''' <param name="source">In parameter 1, V4.2 version address is entered. </param>
    ''' <returns>Return boolean of True/False</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As V42.Device.Address.CAbbr) As Boolean

        ' Returns False only for the NotRegistered send mode and True for every other value, so
        ' CreateCollection and MoveCollection both skip entries that have no registered send mode.
        Select Case source.WhatIsMySendMode
            Case V42.Device.Common.CEnumDefine.SendModeType.NotRegistered, V42.Device.Common.CEnumDefine.SendModeType.NotRegistered, V42.Device.Common.CEnumDefine.SendModeType.NotRegistered

                Return False

            Case Else

        End Select
        Return True

    End Function

    ''' <summary>
    ''' Copies a V4.2 entry into dest field by field and returns dest. When dest is Nothing, a new
    ''' V5.3 object is created, and because dest is ByRef the caller's variable then refers to it
    ''' too. Otherwise the given object is changed in place, which MoveCollection relies on.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V42.Device.Address.CAbbr, ByRef dest As V53.Device.Address.CAbbr) As V53.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New V53.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is replaced by a new object rather than filled. Its use mode is fixed
            ' to "Level" and its group number to "0", and only ReferPossibleLevel comes from the
            ' source.
            .ReferLicence = New V53.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' From here on, values are assigned into the nested objects that dest already holds;
            ' unlike ReferLicence, none of them is replaced.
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
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' The S/MIME setting is copied member by member into dest's own SmimeSetting
                    ' object, while SmimeData is assigned as a whole.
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
                            ' The V4.2 resolution capabilities are strings and V5.3 holds
                            ' booleans; ChengeBoolean turns an empty string into False and parses
                            ' anything else.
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
            ' This is set last, so in MoveCollection the slot's Modified or Deleted flag is
            ' replaced by the mapping of the source item's flag.
            .EditFlag = UnityToUnity.V42toV53.Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Converts a V4.2 string flag to Boolean. An empty string gives False, and because Visual
    ''' Basic string comparison treats a Nothing string as equal to String.Empty, Nothing gives
    ''' False too.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If (strParam = String.Empty) Then
            Return False
        End If

        ' CBool accepts "True" or "False" in any letter case, or a number where any nonzero value
        ' is True, so "1" gives True and "0" gives False. Any other text raises
        ' InvalidCastException, which is not caught here.
        Return CBool(strParam)

    End Function

    ''' <summary>
    ''' Convert CAbbrCollection of V4.2 to CAbbrCollection of V5.3 
    ''' </summary>
    ''' <param name="sourceList">CAbbrCollection of V4.2 </param>
    ''' <returns>CAbbrCollection of V5.3 </returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As V42.Device.Address.CAbbrCollection) As V53.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this converts every source item through the reflection-based
        ' overload below, whatever its send mode or edit flag, and keeps source order.
        Dim rtnList = New V53.Device.Address.CAbbrCollection
        For Each sourceItem As V42.Device.Address.CAbbr In sourceList
            rtnList.Add(Convert(sourceItem))
        Next

        Return rtnList
    End Function

    ''' <summary>
    ''' Convert CAbbr of V4.2 to CAbbr of V5.3 
    ''' </summary>
    ''' <param name="source">CAbbr of V4.2 </param>
    ''' <returns>CAbbr of V5.3 </returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As V42.Device.Address.CAbbr) As V53.Device.Address.CAbbr
        Dim rtnObject = New V53.Device.Address.CAbbr
        ' Defaults are set first so that any property the reflection transfer does not write still
        ' holds a defined value.
        rtnObject.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(rtnObject))
        ' This is assigned after the transfer, so the result holds the mapped edit flag whatever
        ' Transfer wrote to EditFlag.
        rtnObject.EditFlag = UnityToUnity.V42toV53.Common.CCommon.GetEditFlag(source.EditFlag)
        Return rtnObject

    End Function

End Class
End Namespace
