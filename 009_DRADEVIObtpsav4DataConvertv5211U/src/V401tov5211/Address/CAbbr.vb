' Converts address-book entries held in DataObjectV401 objects (CAbbr, CGroupAbbr and CProgramKey)
' into the matching DataObjectV5211 objects, all through stateless shared functions. For CAbbr
' there are two routes: CreateCollection and MoveCollection skip entries that IsEnableSendMode
' rejects and copy each field by hand through ConvertItem, while the Convert overloads take every
' entry and copy fields with CTransferByReflection. CreateCollection builds a new list, and
' MoveCollection writes over chosen items that already sit in a destination list. Every route ends
' by mapping EditFlag through Common.CCommon.GetEditFlag, so converted items carry a mapped flag
' rather than the raw source flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V401tov5211.Address
   ''' <summary>
   ''' Holds the conversion routines for single abbreviated addresses; each method is Shared and no
   ''' state is kept between calls.
   ''' </summary>
   Public Class CAbbr

#Region "Methods"

#Region "Create Collection"
      ' ----------------------------------------------------------------
      '  <summary>
      '  Create Convert Data
      '  </summary>
      ' 
      '  <param name="sourceList">[In]Collection of Source</param>
      ' 
      '  <returns>[Out]Collection of Destination</returns>
      ' 
      '  <history>
      '  2011/03/03 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function CreateCollection(ByVal sourceList As Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

         ' A new list is always returned; an empty source, or one where every item is rejected,
         ' yields an empty list and not Nothing.
         Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection

         ' To save time, add only enable item.
         For Each itemV401 As Device.Address.CAbbr In sourceList

            ' Check be disable or enable
            If IsEnableSendMode(itemV401) = True Then
               ' Passing Nothing as dest makes ConvertItem allocate a fresh destination object, so
               ' each added item is a separate instance.
               destList.Add(ConvertItem(itemV401, Nothing))
            End If

         Next

         ' Items keep their source order, with rejected items left out.
         Return destList

      End Function

#End Region

#Region "Gets the list of Version 4.0.1 is moved to the format of the target version"
      ' ----------------------------------------------------------------
      '  <summary>
      '  Gets the list of Version 4.0.1 is moved to the format of the target version
      '  </summary>
      ' 
      '  <param name="sourceList">List of Version 4.0.1</param>
      '  <param name="destlist">List of target version</param>
      '  <param name="intStartIndex">Start location of the list to be converted</param>
      '  <returns>Number of moving</returns>
      ' 
      '  <history>
      '  2011/04/10 Ver4.3.0 対応試験
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function MoveCollection(ByVal sourceList As Device.Address.CAbbrCollection, _
                                            ByRef destList As DataObjectV5211.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer
         ' Loop counter over destList, starting at intStartIndex.
         Dim i As Integer
         ' Count of destList slots found with an Appended or Modified flag; it is also the next
         ' free position in arrEditIndex.
         Dim intEdited As Integer = 0 ' 編集フラグがedit or addのリストのインデックス
         ' Indices into destList of the slots that may be overwritten, in ascending order; it is
         ' grown by one with ReDim Preserve for each slot found.
         Dim arrEditIndex() As Integer = Nothing ' destList で編集フラグがedit or addのインデックスを格納
         ' Number of slots already overwritten; it is also the position in arrEditIndex of the
         ' next slot to fill and the value returned.
         Dim intMove As Integer = 0   ' destList に物理移動するたびにカウントを加算

         ' The comparison is against the last index, so when intStartIndex is past the last
         ' index nothing is written and 0 is returned.
         If intStartIndex <= destList.Count - 1 Then

            ' Example: destList flags [Registered, Appended, Registered, Modified, Appended] with
            ' intStartIndex 1 give arrEditIndex {1, 3, 4} and intEdited 3.
            For i = intStartIndex To destList.Count - 1
               ' The empty Case bodies let Appended and Modified fall through to the recording
               ' step below; any other flag skips the slot.
               Select Case destList(i).EditFlag
                  Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                  Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                  Case Else
                     Continue For
               End Select
               ReDim Preserve arrEditIndex(intEdited)
               arrEditIndex(intEdited) = i
               intEdited += 1  ' 範囲外はincrementされない
            Next i

            ' 0件でないなら以降の処理をする
            If intEdited > 0 Then
               ' Source items are matched to slots purely by order: the n-th eligible source item
               ' overwrites the slot at arrEditIndex(n).
               For Each sourceItem As Device.Address.CAbbr In sourceList
                  ' 編集フラグがedit or addのリストのみ処理をする
                  Select Case sourceItem.EditFlag
                     ' On the source side, Registered items are also eligible, although on the
                     ' destination side only Appended and Modified slots are taken.
                     Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                          Device.Common.CEnumDefine.EEditFlag.Modified, _
                          Device.Common.CEnumDefine.EEditFlag.Registered
                        ' 送信先が使用可能なものは追加する
                        If intMove < intEdited AndAlso IsEnableSendMode(sourceItem) = True Then
                           ' Because dest is not Nothing here, ConvertItem writes into the
                           ' existing destination object rather than allocating a new one, and it
                           ' also replaces that slot's EditFlag with the mapped source flag.
                           ConvertItem(sourceItem, destList(arrEditIndex(intMove)))
                           ' The intMove < intEdited test stops the copying once every recorded
                           ' slot is filled, so extra eligible source items are ignored and the
                           ' index into arrEditIndex stays in range.
                           intMove += 1
                        End If
                  End Select
               Next ' sourceList
            End If
         End If

         ' Continuing the example, with five eligible source items only three are written and 3 is
         ' returned; with two eligible items, slots 1 and 3 are filled, slot 4 is left as it was,
         ' and 2 is returned.
         Return intMove

      End Function

#End Region

#Region "Check Send Mode that be able to use for SIC1.3"

      ' ----------------------------------------------------------------
      '  <summary>
      '  Checking abbreviated data is the type that cannot be used for SIC1.3
      '  </summary>
      ' 
      '  <param name="source"></param>
      '  <returns>True:enable False:disable</returns>
      ' 
      '  <history>
      '  2011/03/03 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Private Shared Function IsEnableSendMode(ByVal source As Device.Address.CAbbr) As Boolean

         ' The result depends only on WhatIsMySendMode.
         Select Case source.WhatIsMySendMode

            ' The first Case that matches wins, so a NotRegistered send mode always reaches this
            ' branch and returns False.
            Case Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 Device.Common.CEnumDefine.SendModeType.NotRegistered

               Return False

            ' The values listed here are the same as in the Case above, so this branch is never
            ' reached and this function returns True for every send mode except NotRegistered.
            Case Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 Device.Common.CEnumDefine.SendModeType.NotRegistered

               Return True

            Case Else

               Return True

         End Select

      End Function

#End Region

#Region "Convert Data"
      ' ----------------------------------------------------------------
      '  <summary>
      '  Create Convert Data
      '  </summary>
      ' 
      '  <param name="source">[In]Instance of Source</param>
      ' 
      '  <returns>[Out]Instance of Destination</returns>
      ' 
      '  <history>
      '  2011/03/03 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function ConvertItem(ByVal source As Device.Address.CAbbr, _
                                         ByRef dest As DataObjectV5211.Device.Address.CAbbr) _
                                         As DataObjectV5211.Device.Address.CAbbr

         ' When a caller passes Nothing, the new object is assigned back through ByRef, so the
         ' caller's variable and the return value both refer to the same instance.
         If dest Is Nothing Then
            dest = New DataObjectV5211.Device.Address.CAbbr
         End If

         ' Fields are copied one by one, so destination fields that are not named here keep the
         ' values they already had; these are the constructor defaults for a new object, or the
         ' old values of an existing one.
         With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' The nested With blocks assume that SendConfiguration and each of its sub-objects
            ' already exist on dest; none of them is created here.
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

                  .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                  .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                  With .WebDavMode
                     .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                     .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                     .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                     .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                     .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                     .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                     .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                  End With

                  ' SmimeData is assigned directly, not copied field by field.
                  .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

               End With
            End With

            ' The fax settings are copied in the same field-by-field way; only the iFax resolution
            ' flags below change type.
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
                        ' The source holds the resolution flags as strings, while the destination
                        ' holds Booleans, so each value passes through ChengeBoolean; for example,
                        ' "" becomes False and "True" becomes True.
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

            ' The mapped EditFlag is set last, so it overrides any flag the destination object had
            ' before.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

         End With

         ' Return new item
         Return dest
      End Function


      ''' <summary>
      ''' String Empty to False. Otherwise String to Boolean.
      ''' </summary>
      ''' <param name="strParam"></param>
      ''' <returns>Boolean value.</returns>
      ''' <remarks></remarks>
      Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
         ' In Visual Basic a Nothing string compares equal to "", so both Nothing and an empty
         ' string give False.
         If strParam = "" Then
            Return False
         Else
            ' CBool accepts "True" or "False" in any letter case, and numeric strings where any
            ' nonzero number gives True; other text raises InvalidCastException.
            Return CBool(strParam)
         End If

      End Function

      ' ----------------------------------------------------------------
      '  <summary>
      '  Create Convert Data
      '  </summary>
      ' 
      '  <param name="sourceList">[In]Collection of Source</param>
      ' 
      '  <returns>[Out]Collection of Destination</returns>
      ' ----------------------------------------------------------------
      Public Shared Function Convert(ByVal sourceList As Device.Address.CAbbrCollection) As DataObjectV5211.Device.Address.CAbbrCollection

         ' Unlike CreateCollection, no item is filtered out, so the output has the same count and
         ' order as the source.
         Dim destList As New DataObjectV5211.Device.Address.CAbbrCollection

         For Each source As Device.Address.CAbbr In sourceList
            ' This overload resolves to Convert(CAbbr), which uses the reflection route, not
            ' ConvertItem.
            destList.Add(Convert(source))
         Next

         Return destList

      End Function

      ' ----------------------------------------------------------------
      '  <summary>
      '  Convert Data
      '  </summary>
      ' 
      '  <param name="source">[In]Instance of Source</param>
      ' 
      '  <returns>[Out]Instance of Destination</returns>
      ' ----------------------------------------------------------------
      Public Shared Function Convert(ByVal source As Device.Address.CAbbr) _
                             As DataObjectV5211.Device.Address.CAbbr

         ' Each call builds a new destination object; nothing from an earlier object is reused.
         Dim dest As New DataObjectV5211.Device.Address.CAbbr

         ' Defaults are set before the transfer, so every field that the transfer does not write
         ' keeps its default value.
         dest.SetDefault(True)

         Dim destObject As Object = dest
         ' The transfer is handed dest through an Object variable, and dest itself is returned
         ' afterwards.
         CTransferByReflection.Transfer(source, destObject)

         ' Setting EditFlag after the transfer makes the mapped flag win over any value the
         ' transfer copied.
         dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

         Return dest

      End Function
#End Region

#End Region

   End Class

   ''' <summary>
   ''' Converts group entries by copying named fields onto a destination object whose defaults are
   ''' already set.
   ''' </summary>
   Public Class CGroupAbbr

#Region "Methods"

#Region "Convert Data"
      ' ----------------------------------------------------------------
      '  <summary>
      '  Create Convert Data
      '  </summary>
      ' 
      '  <param name="sourceList">[In]Collection of Source</param>
      ' 
      '  <returns>[Out]Collection of Destination</returns>
      ' 
      '  <history>
      '  2011/03/03 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function Convert(ByVal sourceList As Device.Address.CGroupAbbrCollection) As DataObjectV5211.Device.Address.CGroupAbbrCollection

         Dim destList As New DataObjectV5211.Device.Address.CGroupAbbrCollection

         For Each source As Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
         Next

         Return destList

      End Function

      ' ----------------------------------------------------------------
      '  <summary>
      '  Convert Data
      '  </summary>
      ' 
      '  <param name="source">[In]Instance of Source</param>
      ' 
      '  <returns>[Out]Instance of Destination</returns>
      ' 
      '  <history>
      '  2011/03/03 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function Convert(ByVal source As Device.Address.CGroupAbbr) _
                             As DataObjectV5211.Device.Address.CGroupAbbr

         Dim dest As New DataObjectV5211.Device.Address.CGroupAbbr

         ' SetDefault runs first, so destination fields that are not named below keep their
         ' default values.
         dest.SetDefault(True)

         dest.GroupAbbrNo = source.GroupAbbrNo
         dest.Name = source.Name
         dest.SendGroup = source.SendGroup

         ' A new list is assigned, so the destination never shares the source's list object.
         dest.AbbrNoList = New DataObjectV5211.Device.Address.Parameter.CAbbrNoList

         ' Numbers are appended one by one in source order; duplicates are kept, and an empty
         ' source list leaves the new list empty.
         For Each abbrNo As String In source.AbbrNoList
            dest.AbbrNoList.Add(abbrNo)
         Next

         dest.Model = source.Model

         ' The mapped flag is set last, after all other fields.
         dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

         Return dest

      End Function

#End Region

#End Region

   End Class

   ''' <summary>
   ''' Converts program-key entries with the same defaults, reflection transfer and EditFlag steps
   ''' as Convert(CAbbr).
   ''' </summary>
   Public Class CProgramKey

#Region "Methods"

#Region "Convert Data"
      ' ----------------------------------------------------------------
      '  <summary>
      '  Create Convert Data
      '  </summary>
      ' 
      '  <param name="sourceList">[In]Collection of Source</param>
      ' 
      '  <returns>[Out]Collection of Destination</returns>
      ' 
      '  <history>
      '  2011/03/03 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function Convert(ByVal sourceList As Device.Address.CProgramKeyCollection) As DataObjectV5211.Device.Address.CProgramKeyCollection

         Dim destList As New DataObjectV5211.Device.Address.CProgramKeyCollection

         For Each source As Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
         Next

         Return destList

      End Function

      ' ----------------------------------------------------------------
      '  <summary>
      '  Convert Data
      '  </summary>
      ' 
      '  <param name="source">[In]Instance of Source</param>
      ' 
      '  <returns>[Out]Instance of Destination</returns>
      ' 
      '  <history>
      '  2011/03/03 [Create New]
      '  </history>
      ' ----------------------------------------------------------------
      Public Shared Function Convert(ByVal source As Device.Address.CProgramKey) _
                             As DataObjectV5211.Device.Address.CProgramKey

         Dim destObject As Object
         ' A new destination object is made on each call.
         Dim dest As New DataObjectV5211.Device.Address.CProgramKey

         ' Defaults come first so that the transfer below overwrites only the fields it writes.
         dest.SetDefault(True)

         destObject = dest
         ' The transfer receives the same instance through an Object variable, and dest is
         ' returned afterwards.
         CTransferByReflection.Transfer(source, destObject)

         ' Done after the transfer so that the mapped flag overrides any value the transfer
         ' copied.
         dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

         Return dest

      End Function

#End Region

#End Region

   End Class

End Namespace
