' Converts user records from the V421 user-authentication data objects into their V5211
' counterparts. CreateCollection builds a new destination list, while MoveCollection overwrites
' writable destination entries in place. Both send each record to ConvertItem, which builds the
' user settings through ConvertAuthUserSetting, copies card data and rebuilds the counter lists
' with ConvertTypeCounter and ConvertSizeCounter. The option object is passed down unchanged. Its
' BulkFunctionConvertTrueIsColor setting decides whether an enabled function becomes
' colour-capable or black-only in the output.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V421tov5211.Common

Namespace V421tov5211.UserAuth
Public Class CUser

#Region "Create Collection"

    ''' <summary>
    ''' oAppOption must not be Nothing whenever a source user has print, scan, copy or fax send
    ''' enabled, because ConvertAuthUserSetting reads it only in those cases.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As DestUserAuth.CUserInfoCollection
        Dim Collection As New DestUserAuth.CUserInfoCollection

        For Each item As SrcUserAuth.CUserInfo In sourceList
            Collection.Add(ConvertItem(item, , oAppOption))
        Next

        Return Collection
    End Function

#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' Writes source entries into existing destination entries instead of adding new ones.
    ''' Destination slots from intStartIndex onward flagged Edit or Insert are paired, in list
    ''' order, with source entries flagged NoEdit, AfterAdd or Edit. Returns how many entries were
    ''' converted, or 0 when the start index is past the last index or no slot is writable.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection,
                                            ByRef destList As DestUserAuth.CUserInfoCollection, _
                                           ByVal intStartIndex As Integer, _
                                           ByVal oAppOption As CAppOption) As Integer

        Dim i As Integer
        Dim j As Integer
        Dim lngSourceIndex As Integer()
        Dim intArrayCount As Integer

        intArrayCount = 0
        lngSourceIndex = Nothing

        ' Example: with a destination Count of 4 and intStartIndex 1, indices 1 to 3 are examined.
        ' If only index 3 is writable, at most one source entry is converted, so the result is 1
        ' or 0.
        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                Select Case destList.Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                        DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case Else
                        Continue For
                End Select

                ReDim Preserve lngSourceIndex(intArrayCount)
                lngSourceIndex(intArrayCount) = i
                intArrayCount = intArrayCount + 1
            Next

            j = 0
            If intArrayCount > 0 Then
                For Each item As SrcUserAuth.CUserInfo In sourceList
                    Select Case item.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Source entries with other flags are passed over without using a
                            ' slot, and the loop ends as soon as the slots run out.
                            If j >= intArrayCount Then Exit For
                            ' The destination entry is filled in place; the returned reference is
                            ' the same object, so it is discarded.
                            ConvertItem(item, destList.Item(lngSourceIndex(j)), oAppOption)
                            j = j + 1
                    End Select
                Next
            End If
        End If
        Return j
    End Function

#End Region

#Region "Convert Item"

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest or a new object. AuthUserSetting
    ''' is always replaced by a newly built object. UserAuthData, however, is written into dest's
    ''' existing object, so that member must already exist whenever the source carries card data.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, _
                                       Optional ByVal dest As DestUserAuth.CUserInfo = Nothing, _
                                       Optional ByVal oAppOption As CAppOption = Nothing) As DestUserAuth.CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DestUserAuth.CUserInfo
        End If

        Dim i As Integer

        With dest
            '.AuthUserSetting
            .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, , oAppOption)

            '.UserAuthData
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card data is copied only for the CardAuth method. For any other method,
                    ' dest's UserAuthData keeps what it already held, which on a reused entry
                    ' means its previous values.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                    End If
                End With   '.UserAuthData
            End If

            '.AuthCounter  
            If Not source.AuthCounter Is Nothing Then
                ' A fresh counter with empty lists is built each time, so counters in a reused
                ' destination are replaced, not merged. When the source has no counter, dest's
                ' existing AuthCounter is left untouched.
                .AuthCounter = New DestParameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    i = 0
                    .TotalCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i)))
                    Next

                    .CopyCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i)))
                    Next

                    .PrintCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i)))
                    Next

                    .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i)))
                    Next

                    .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i)))
                    Next

                End With   '.AuthCounter
            End If

            ' The edit flag is mapped between the two enum types through CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With   'CUserInfo

        Return dest
    End Function

    ''' <summary>
    ''' Needs a non-Nothing source whose FunctionLimit and ColorSend are set, and a Dest whose
    ''' FunctionLimit and ColorSend members already exist.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, _
                                                  Optional ByRef Dest As DestParameter.CAuthUserSetting = Nothing, _
                                                  Optional ByVal oAppOption As CAppOption = Nothing) As DestParameter.CAuthUserSetting
        If Dest Is Nothing Then
            Dest = New DestParameter.CAuthUserSetting
        End If

        With Dest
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

            ' Tests the track name just copied into Dest. Nothing or an empty string gives Off,
            ' and any other name, including one made only of spaces, gives On.
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '.FunctionLimit
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Print, scan, copy and fax send all follow one rule: disabled gives Off, and
                ' enabled gives All when BulkFunctionConvertTrueIsColor is set and BlackOnly
                ' otherwise. For example, enabled copy with the option False becomes BlackOnly.
                ' Print send and scan to USB have no such value and are only copied above.
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With   '.FunctionLimit

            '.ColorSend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

        End With   'CAuthUserSetting

        Return Dest
    End Function

    ''' <summary>
    ''' Because Dest is ByRef, a Nothing variable passed as Dest receives the newly created object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, _
                                        Optional ByRef Dest As DestParameter.CTypeCounter = Nothing) As DestParameter.CTypeCounter
        If Dest Is Nothing Then
            Dest = New DestParameter.CTypeCounter
        End If

        With Dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return Dest
    End Function

    ''' <summary>
    ''' Applies the same pattern as ConvertTypeCounter to size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, _
                                         Optional ByRef Dest As DestParameter.CSizeCounter = Nothing) As DestParameter.CSizeCounter
        If Dest Is Nothing Then
            Dest = New DestParameter.CSizeCounter
        End If

        With Dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return Dest
    End Function

#End Region

End Class
End Namespace
