' Converts V50 user records, with their authentication settings, card data and counters, into
' V5211 user objects. CreateCollection builds a new list item by item, while MoveCollection
' overwrites chosen entries of an existing list in place; both rely on ConvertItem. ConvertItem
' hands the user settings to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter
' or ConvertSizeCounter. IsMonochrome is carried down to adjust the copy and print colour limits.
' The counter and slot-reuse logic follows the same steps as the track conversion in CTrack.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V50tov5211.UserAuth
'****************************************************************************
''' <summary>
''' Class definition related to UserInfoList
''' </summary>
''' <remarks></remarks>
'****************************************************************************
Public Class CUser
    ''' <summary>
    ''' Each source item is converted into a new object, because Nothing is passed as the
    ''' destination, so the result keeps the source count and order. A Nothing source entry yields
    ''' Nothing from ConvertItem, and that is what gets added.
    ''' </summary>
    Public Shared Function CreateCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
                            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                            , ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection = _
                New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection()

        For Each orgItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(orgItem, Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Overwrites the Deleted or Appended entries of destList, from intStartIndex onward, with
    ''' converted source items and returns the number overwritten. Example: if indices 2 and 5
    ''' qualify and three source items match the case below, the first two overwrite destList(2) and
    ''' destList(5), the third is skipped, and 2 is returned. The collection itself is never
    ''' reassigned.
    ''' </summary>
    Public Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection _
                            , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection _
                            , ByVal intStartIndex As Integer _
                            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                            , ByVal IsMonochrome As Boolean) As Integer


        ' Holds the indices in destList of the reusable slots, extended by one element per match
        ' with ReDim Preserve. It is only read after cnt confirms at least one entry.
        Dim targetIndex() As Integer = Nothing
        Dim cnt As Integer = 0

        ' When intStartIndex is past the last index, the list is left as it is and 0 is
        ' returned.
        If (intStartIndex <= destList.Count - 1) Then
            For i As Integer = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                        ReDim Preserve targetIndex(cnt)
                        targetIndex(cnt) = i
                        cnt += 1
                    Case Else
                End Select
            Next

            ' With no slot found, nothing is converted and the final Return gives 0.
            If (cnt > 0) Then
                Dim ii As Integer = 0
                ' Only Non, Mod and Chg_NoDisp users use a slot. Once the cnt slots are used up,
                ' the remaining ones are skipped.
                For Each targetItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                    Select Case targetItem.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            If ii >= cnt Then Exit For
                            ' The return value is ignored because ConvertItem fills the existing
                            ' destination item through its reference.
                            ConvertItem(targetItem, destList(targetIndex(ii)), oAppOption, IsMonochrome)
                            ii += 1
                    End Select
                Next

                ' ii can be smaller than cnt when fewer source items match; the unused slots keep
                ' their old contents.
                Return ii
            End If
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Fills dest from source, creating dest first when it is Nothing, and returns it. A Nothing
    ''' source returns Nothing and leaves dest as it was.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo
        If (source Is Nothing) Then Return Nothing

        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo()
        End If

        With dest
            ' Nothing is passed as the destination, so a new setting object always replaces the
            ' one dest held.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If (source.UserAuthData IsNot Nothing) Then
                With .UserAuthData
                    ' Card data is copied only when the source method is CardAuth. For any other
                    ' method the UserAuthData already held by dest keeps its values. Under VB
                    ' string equality a Nothing method compares as an empty string, so it simply
                    ' fails this test.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        ' These fields are written into dest's existing UserAuthData object; no
                        ' new one is created here.
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                    End If
                End With
            End If

            ' A missing source counter leaves dest.AuthCounter as it was; otherwise a new counter
            ' object replaces it.
            If (source.AuthCounter IsNot Nothing) Then
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0
                    ' Every counter list is built new, so it matches the source list in count and
                    ' order. An empty source list leaves it empty, because the loop runs from 0 to
                    ' -1.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            ' Translated by CCommon.GetEditFlag because the V50 and V5211 EEditFlag enums are
            ' separate types.
            .EditFlag = DataConvertv5211.UnityToUnity.V50tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a new object made here also reaches the caller's variable. source,
        ' with its FunctionLimit and ColorSend, must not be Nothing, since their members are read
        ' directly.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password

            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
            .AccountStop = source.AccountStop
            ' SynchronizedTrack follows the TrackName just copied: a name such as Sales gives On,
            ' while Nothing or an empty string gives Off.
            If (String.IsNullOrEmpty(.TrackName) = False) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            With .FunctionLimit
                ' FunctionLimit is the object already held by dest and is written into field by
                ' field.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' For a monochrome device, a BlackOnly copy or print limit is widened to All, and
                ' any other value is kept. For example, EnablePrint2 BlackOnly gives All when
                ' IsMonochrome is True and stays BlackOnly when it is False.
                If (IsMonochrome = False) Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                Else
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2   = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2  = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                End If

                ' The scan and fax limits are copied unchanged whether or not the device is
                ' monochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            With .ColorSend
                ' Written into the ColorSend object dest already holds.
                .IsSend = source.ColorSend.IsSend
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Applies the same mapping as the counter conversion in CTrack: the counter type and count are
    ''' copied, and a Nothing dest is replaced by a new object that is returned.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count into dest, or into a new object when dest is Nothing. source
    ''' must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
