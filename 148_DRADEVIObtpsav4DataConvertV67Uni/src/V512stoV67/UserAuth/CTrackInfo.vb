' Converts user-authentication track records from the V512s data objects into the V67 data
' objects. CreateCollection builds a fresh target list, and MoveCollection writes converted items
' into chosen slots of an existing list. Both pass each item through ConvertItem. ConvertItem
' copies the edit flags and rebuilds the track setting through ConvertTrackSetting and the five
' counter lists through ConvertTypeCounter and ConvertSizeCounter, so the nested V67 setting and
' counters are newly created. The IsMonochrome flag is passed down unchanged and only affects how
' the V67 function limits are derived from the V512s print and send permissions.
#Region " Imports "

Imports KMDataObject = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV67
Imports CommonConvert = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V512stoV67.Common.CCommon

#End Region


Namespace V512stoV67.UserAuth




#Region " Class CTrack "

  ''' <summary>
  ''' Class which does the conversion for the class CTrackInfo from V512s to V67
  ''' </summary>
  Public Class CTrack

    ''' <summary>
    ''' Create DataObject(V67) Collection from DataObject(V512s)Collection
    ''' </summary>
    ''' <param name="sourceList">List of source Objects</param>
    ''' <param name="IsMonochrome">Need convert to MonoClorMode</param>
    ''' <returns>List of created objects</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As KMDataObject.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObject.Device.UserAuth.CTrackInfoCollection
      ' The result is a new list in source order. Each item is converted with no target, so
      ' ConvertItem creates a fresh V67 object for it. An empty source gives an empty list.
      Dim appList As New DataObject.Device.UserAuth.CTrackInfoCollection
      For Each sourceApp As KMDataObject.Device.UserAuth.CTrackInfo In sourceList
        appList.Add(ConvertItem(sourceApp, Nothing, IsMonochrome))
      Next
      Return appList
    End Function

    ''' <summary>
    ''' Move DataObject(V512s) Collection to DataObject(V67)Collection
    ''' </summary>
    ''' <param name="sourceList">List of source Objects</param>
    ''' <param name="destList">List of dest Objects</param>
    ''' <param name="intStartIndex">set source objects from intStartIndex location</param>
    ''' <param name="IsMonochrome">Need convert to MonoClorMode</param>
    ''' <returns>Number of moved objects</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As KMDataObject.Device.UserAuth.CTrackInfoCollection, _
                             ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

      ' intArrDestPoint holds the indices of target slots that may receive data, grown one element
      ' at a time. intArrDestMax is its length. intIndex counts the items written so far and is
      ' also the return value.
      Dim i As Integer
      Dim intArrDestPoint() As Integer = Nothing
      Dim intArrDestMax As Integer = 0
      Dim intIndex As Integer = 0

      '削除以外の全てをDestListから探す
      With destList
        ' When intStartIndex is past the last target item, nothing is scanned or moved and 0 is
        ' returned.
        If intStartIndex <= (.Count - 1) Then
          For i = intStartIndex To (.Count - 1)
            ' Registered and Deleted have empty case bodies, so they fall out of the Select and
            ' their index is recorded below. Every other flag skips the slot through Continue For.
            Select Case .Item(i).EditFlag
              Case DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
              Case DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
              Case Else
                Continue For
            End Select
            'なんか変更されているポイントの記録

            ReDim Preserve intArrDestPoint(intArrDestMax)
            intArrDestPoint(intArrDestMax) = i
            intArrDestMax += 1

          Next

          ' Example: five target items, start index 2, with flags Registered, some other value and
          ' Deleted at indices 2 to 4. This records slots 2 and 4. Three matching source items
          ' then fill slot 2, then slot 4, and the third stops the loop, so 2 is returned.
          If intArrDestMax > 0 Then
            '変更通知があった数分だけ繰り返し
            For Each sourceApp As KMDataObject.Device.UserAuth.CTrackInfo In sourceList
              ' Pairing is by position: the nth source item flagged NO_EDIT, ADD or
              ' EXECUTE_COUNTER_CLEAR is written into the nth recorded target slot. Once every
              ' slot is filled, the remaining items are not moved.
              Select Case sourceApp.EditFlag
                ' Source items with any other flag are passed over and take no slot.
                Case KMDataObject.Device.Common.CEnumDefine.EEditFlag.Registered, KMDataObject.Device.Common.CEnumDefine.EEditFlag.Appended, KMDataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                  If intIndex >= intArrDestMax Then Exit For
                  ' ConvertItem writes into the existing target object, which keeps its place in
                  ' destList, so its return value is not needed here.
                  ConvertItem(sourceApp, .Item(intArrDestPoint(intIndex)), IsMonochrome)
                  intIndex += 1
              End Select
            Next
          End If
        End If
      End With
      ' The count can be below the number of matching source items when the recorded slots run
      ' out, and below the number of slots when the matching source items run out.
      Return intIndex
    End Function

    ''' <summary>
    ''' Allocate value of DataObject(V512s)Item to DataObject(V67)Item
    ''' </summary>
    ''' <param name="source">source objects</param>
    ''' <param name="dest">dest objects</param>
    ''' <param name="IsMonochrome">Need convert to MonoClorMode</param>
    ''' <returns>created objects</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As KMDataObject.Device.UserAuth.CTrackInfo, ByVal dest As DataObject.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObject.Device.UserAuth.CTrackInfo
      'If there are no source object, do nothing
      If source Is Nothing Then
        ' A Nothing source gives Nothing even when a target was passed in, and that target is left
        ' as it was.
        Return Nothing
      End If

      'If there are no dest object, create new instance
      If dest Is Nothing Then dest = New DataObject.Device.UserAuth.CTrackInfo

      Dim intCount As Integer

      With dest
        ' Nothing is passed as the target, so a new CTrackSetting is always built. Any setting
        ' already on a reused target is replaced rather than updated.
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

        'TrackCounter
        If source.TrackCounter IsNot Nothing Then
          ' The counter is replaced only when the source has one; otherwise a reused target keeps
          ' its old TrackCounter. Each of the five lists below is rebuilt empty and filled item by
          ' item in source order.
          .TrackCounter = New DataObject.Device.UserAuth.Parameter.CTrackCounter
          With .TrackCounter
            .TrackID = source.TrackCounter.TrackID
            .TrackType = source.TrackCounter.TrackType
            intCount = 0

            'TotalCounter
            .TotalCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Each counter item is converted with a Nothing target, so every entry in the V67 list
            ' is a new object.
            For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
            Next
            'CopyCounter
            .CopyCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
            For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
            Next
            'PrintCounter
            .PrintCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
            For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
            Next
            'ScanFaxCounter
            .ScanFaxCounterList = New DataObject.Device.UserAuth.Parameter.CTypeCounterCollection
            For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
            Next
            'TotalSizeCounter
            .TotalSizeCounterList = New DataObject.Device.UserAuth.Parameter.CSizeCounterCollection
            For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
            Next

          End With
        End If

        ' The V512s edit flag is mapped to the V67 enumeration through the shared common helper
        ' rather than copied directly.
        .EditFlag = CommonConvert.GetEditFlag(source.EditFlag)

        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      Return dest
    End Function

    ''' <summary>
    ''' Allocate Value of DataObject(V512s)TrackSetting to DataObject(V67)TrackSetting
    ''' </summary>
    ''' <param name="source">source objects</param>
    ''' <param name="dest">dest objects</param>
    ''' <param name="IsMonochrome">Need convert to MonoClorMode</param>
    ''' <returns>created objects</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As KMDataObject.Device.UserAuth.Parameter.CTrackSetting, _
                          ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObject.Device.UserAuth.Parameter.CTrackSetting

      ' ConvertItem always passes Nothing here, so a new setting is created. A caller passing its
      ' own object by reference gets it filled in place and also returned. The source must not be
      ' Nothing, since its members are read directly.
      If dest Is Nothing Then dest = New DataObject.Device.UserAuth.Parameter.CTrackSetting

      With dest
        .TrackID = source.TrackID
        .TrackType = source.TrackType
        .TrackName = source.TrackName
        .TrackInfo = source.TrackInfo
        .EnableTrackPassword = source.EnableTrackPassword
        .TrackPassword = source.TrackPassword

        'TotalPrint
        With .TotalPrint
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With

        'BwPrint
        With .BwPrint
          .IsLimitOn = source.BwPrint.IsLimitOn
          .IsPrint = source.BwPrint.IsPrint
          .Limit = source.BwPrint.Limit
        End With

        'ColorPrint
        With .ColorPrint
          .IsLimitOn = source.ColorPrint.IsLimitOn
          .IsPrint = source.ColorPrint.IsPrint
          .Limit = source.ColorPrint.Limit
        End With

        'ColorSend
        With .ColorSend
          .IsSend = source.ColorSend.IsSend
        End With

        'BoxNumberLimit
        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

        'FunctionLimit
        With .FunctionLimit

          'カラーInhibit
          If IsMonochrome = False Then
            ' In colour mode, the copy, print and print-send limits come from the two print
            ' permissions. Colour allowed gives All whatever the black-and-white value,
            ' black-and-white alone gives BlackOnly, and neither gives Off. For example,
            ' ColorPrint.IsPrint True with BwPrint.IsPrint False takes the third branch and still
            ' yields All.
            If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
              .EnableCopy2 = "All"
              .EnablePrintSend2 = "All"
              .EnablePrint2 = "All"
            ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
              .EnableCopy2 = "BlackOnly"
              .EnablePrintSend2 = "BlackOnly"
              .EnablePrint2 = "BlackOnly"
            ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
              .EnableCopy2 = "All"
              .EnablePrintSend2 = "All"
              .EnablePrint2 = "All"
            Else
              .EnableCopy2 = "Off"
              .EnablePrintSend2 = "Off"
              .EnablePrint2 = "Off"
            End If

            ' Fax send and scan depend only on the colour-send permission: allowed gives All,
            ' otherwise BlackOnly. The monochrome branch below applies the same rule.
            If source.ColorSend.IsSend = True Then
              .EnableFaxSend2 = "All"
              .EnableScan2 = "All"
            Else
              .EnableFaxSend2 = "BlackOnly"
              .EnableScan2 = "BlackOnly"
            End If

            '白黒
          Else
            ' On a monochrome target the source print permissions are not consulted, and copy,
            ' print and print-send are always set to All.
            .EnableCopy2 = "All"
            .EnablePrint2 = "All"
            .EnablePrintSend2 = "All"

            If source.ColorSend.IsSend = True Then
              .EnableFaxSend2 = "All"
              .EnableScan2 = "All"
            Else
              .EnableFaxSend2 = "BlackOnly"
              .EnableScan2 = "BlackOnly"
            End If
          End If


        End With

        'CopyCustomPattern
        With .CopyCustomPattern
          ' Both custom patterns are switched off on every conversion; nothing is read from the
          ' source for them.
          .IsEnable = False
        End With

        'ScanCustomPattern
        With .ScanCustomPattern
          .IsEnable = False
        End With

      End With

      Return dest
    End Function

    ''' <summary>
    ''' Allocate Value of DataObject(V512s)TypeCounter to DataObject(V67)TypeCounter
    ''' </summary>
    ''' <param name="source">source objects</param>
    ''' <param name="dest">dest objects</param>
    ''' <returns>created objects</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As KMDataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
      ' Counter type and count are copied unchanged. A Nothing target gets a new object, which is
      ' both stored back through the reference and returned.
      If dest Is Nothing Then dest = New DataObject.Device.UserAuth.Parameter.CTypeCounter
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Allocate Value of DataObject(V512s)SizeCounter to DataObject(V67)SizeCounter
    ''' </summary>
    ''' <param name="source">source objects</param>
    ''' <param name="dest">dest objects</param>
    ''' <returns>created objects</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As KMDataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
      ' Size code and count are copied as they are, with the same create-if-Nothing rule as
      ' ConvertTypeCounter.
      If dest Is Nothing Then dest = New DataObject.Device.UserAuth.Parameter.CSizeCounter
      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest
    End Function

  End Class

#End Region


End Namespace
