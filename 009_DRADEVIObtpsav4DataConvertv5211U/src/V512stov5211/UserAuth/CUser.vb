' Converts authenticated user records from the v5.1.2 data objects into the v5.2.1 data objects.
' CreateCollection builds a new list, while MoveCollection refills existing destination items
' flagged Deleted or Modified; both send each item through ConvertItem. ConvertItem hands the user
' settings to ConvertAuthUserSetting, copies card authentication data and the counter block, and
' maps the edit flag through CCommon. ConvertAuthUserSetting turns the per-function enable flags,
' together with the print and colour send flags, into the All, BlackOnly or Off values of the
' newer function limits. The option object is passed from the collection methods down to
' ConvertAuthUserSetting.
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V512stov5211.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V512stov5211.UserAuth
''' <summary>グループユーザーデータ変換クラス(v5.1.2⇒v5.2.1)</summary>
Public Class CUser

    ''' <summary>コレクションオブジェクトを生成</summary>
    ''' <param name="sourceList">入力コレクション</param>
    ''' <param name="oAppOption">データ変換動作制御用オプション設定オブジェクト</param>
    ''' <returns>生成されたコレクションオブジェクト</returns>
    Public Shared Function CreateCollection(sourceList As CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) _
      As DataObjectV5211.Device.UserAuth.CUserInfoCollection

        Dim destList As New DataObjectV5211.Device.UserAuth.CUserInfoCollection
        Dim sourceItem As CUserInfo

        For Each sourceItem In sourceList
            ' Nothing is passed as dest, so each source item gets a newly built destination item.
            ' The result keeps source order, one entry per source item.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>コレクションにすでにあるアイテムに上書き</summary>
    ''' <param name="sourceList">入力コレクション</param>
    ''' <param name="destList">出力コレクション。出力先に必要な要素をあらかじめセットしておくこと</param>
    ''' <param name="intStartIndex">入力コレクションのインデックスに対し出力先のオフセット</param>
    ''' <param name="oAppOption">データ変換動作制御用オプション設定オブジェクト</param>
    ''' <returns>上書きした要素の数</returns>
    ''' <create>2012/08/10</create>
    Public Shared Function MoveCollection(sourceList As CUserInfoCollection, _
                                            ByRef destList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal oAppOption As CAppOption) As Integer
        Dim i As Integer
        Dim sourceItem As CUserInfo
        Dim intOverwriteItemIndexArray As Integer() = Nothing
        Dim intOverwriteItemCount As Integer = 0
        Dim intWriteCount As Integer = 0

        With destList
            ' The overwrite pass runs only when intStartIndex is below Count. With 5 items, a
            ' start of 5 or more writes nothing and returns 0.
            If intStartIndex < .Count Then
                ' Slots are the destination indexes from intStartIndex on whose flag is Deleted or
                ' Modified, collected in ascending order. For example, a start of 1 with flags at
                ' indexes 3 and 4 gives {3, 4}, and index 0 is never examined.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                            'Insertなら上書きリストに追加
                            ReDim Preserve intOverwriteItemIndexArray(intOverwriteItemCount)
                            ' The ReDim Preserve above has just added one element while keeping
                            ' the earlier indexes, so this fills the new last element.
                            intOverwriteItemIndexArray(intOverwriteItemCount) = i
                            intOverwriteItemCount += 1
                        Case Else
                    End Select
                Next

                ' Without any slot, the source list is not read and 0 is returned.
                If intOverwriteItemCount > 0 Then
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Each source item flagged Add, Delete or Modify fills the next
                                ' collected slot in order. With slots 2 and 5, the first such item
                                ' overwrites index 2 and the second overwrites index 5. Items with
                                ' other flags use no slot. Once the slots are used up, the remaining
                                ' flagged source items are skipped. The result is ignored because
                                ' the existing item is filled in place.
                                If intWriteCount >= intOverwriteItemCount Then Exit For
                                ConvertItem(sourceItem, destList(intOverwriteItemIndexArray(intWriteCount)), oAppOption)
                                intWriteCount += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' The result is the smaller of the slot count and the number of flagged source items. For
        ' example, 3 slots and 1 flagged source item return 1, and the other two slots keep their
        ' old contents.
        Return intWriteCount

    End Function
    '''<summary>1アイテムの変換</summary>
    '''<param name="source">変換元。NULLの場合NULLが返される</param>
    '''<param name="dest">変換先。NULLの場合自動生成</param>
    '''<param name="oAppOption">データ変換動作制御用オプション設定オブジェクト</param>
    '''<returns>変換されたオブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                        ByVal dest As DataObjectV5211.Device.UserAuth.CUserInfo,
                                        ByVal oAppOption As CAppOption) As DataObjectV5211.Device.UserAuth.CUserInfo

        Dim i As Integer

        ' A null source returns Nothing before dest is created or touched.
        If source Is Nothing Then Return Nothing

        ' dest is ByVal, so a new item made here reaches the caller only through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.CUserInfo
        End If

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a fresh settings object, so an
            ' item reused by MoveCollection has its old AuthUserSetting replaced rather than
            ' filled.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' No new UserAuthData object is created here; the fields are written into the object
            ' that dest already holds.
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card data is copied only when the method equals "CardAuth". For any other
                    ' method nothing is written, so a new item keeps its initial values and an
                    ' item reused by MoveCollection keeps its previous card data.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                    End If
                End With

            End If

            ' Without a source counter block, dest.AuthCounter is left as it was. With one, a new
            ' counter object replaces the old one.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    'TotalCount
                    i = 0
                    ' Each counter list starts as a new collection and receives one converted
                    ' entry per source entry, in source order, so no earlier counters survive on a
                    ' reused item.
                    .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    'CopyCount
                    .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    'PrintCount
                    .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    'ScanFaxCount
                    .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'TotalSizeCount
                    .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' CCommon.GetEditFlag maps between the v5.1.2 and v5.2.1 CEnumDefine flag types, which
            ' are different enums.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>認証ユーザーセッティング変換</summary>
    ''' <param name="source">入力オブジェクト</param>
    ''' <param name="dest">出力オブジェクト</param>
    ''' <param name="oAppOption">データ変換動作制御用オプション設定オブジェクト</param>
    ''' <returns>出力オブジェクト</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) _
      As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so an object created here is also written back to the caller's variable.
        ' ConvertItem passes a literal Nothing, so there it arrives only through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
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

            ' The flag is derived from the TrackName just copied into dest. Any non-empty name
            ' gives On, while Nothing or an empty string gives Off.
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            'FunctionLimit
            With .FunctionLimit
                ' The six enable flags are copied unchanged. The four values below are derived
                ' from some of them, and IsEnablePrintSend and IsEnableScanToUsb feed no derived
                ' value.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                'Print
                If source.FunctionLimit.IsEnablePrint Then
                    ' Print starts at Off and is raised by the print flags. ColorPrint on gives
                    ' All; otherwise BwPrint on gives BlackOnly, and with both off it stays Off.
                    ' When IsEnablePrint is False, the print flags are not consulted.
                    .EnablePrint2 = "Off"
                    If source.ColorPrint.IsPrint Then
                        .EnablePrint2 = "All"
                        'カラーフラグがOFFならモノクロとみなす
                    ElseIf source.BwPrint.IsPrint Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    'フラグがOFFならOFF
                    .EnablePrint2 = "Off"
                End If
                'Scan
                If source.FunctionLimit.IsEnableScan Then
                    ' When scanning is enabled, ColorSend True gives All and False gives
                    ' BlackOnly. Unlike the track conversion, a disabled function here yields Off.
                    If source.ColorSend.IsSend Then
                        .EnableScan2 = "All"
                        '->Color
                    Else : .EnableScan2 = "BlackOnly"
                        '->Mono
                    End If
                Else
                    'OFF
                    .EnableScan2 = "Off"
                End If
                'Copy
                If source.FunctionLimit.IsEnableCopy Then
                    ' Copy uses the same print-flag rule as print, gated by IsEnableCopy. For
                    ' example, IsEnableCopy True, ColorPrint False and BwPrint True give
                    ' BlackOnly.
                    .EnableCopy2 = "Off"
                    If source.ColorPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        'カラーフラグがOFFならモノクロとみなす
                    ElseIf source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    'フラグがOFFならOFF
                    .EnableCopy2 = "Off"
                End If
                'FaxSend
                If source.FunctionLimit.IsEnableFaxSend Then
                    ' Fax send uses the ColorSend rule of scan, gated by IsEnableFaxSend. For
                    ' example, IsEnableFaxSend True with ColorSend False gives BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        '->Color
                    Else : .EnableFaxSend2 = "BlackOnly"
                        '->Mono
                    End If
                Else
                    'OFF
                    .EnableFaxSend2 = "Off"
                End If
            End With


            'ColorSend
            With .ColorSend
                ' The limits above read ColorSend from source, so copying it into dest after them
                ' does not change their values.
                .IsSend = source.ColorSend.IsSend
            End With

        End With

        Return dest
    End Function

    ''' <summary>TypeCounter変換</summary>
    ''' <param name="source">入力オブジェクト</param>
    ''' <returns>出力オブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) _
      As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

        ' Copies CounterType and Count into dest, which is created first when Nothing; the object
        ' goes back both through the ByRef dest and through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>SizeCounter変換</summary>
    ''' <param name="source">入力オブジェクト</param>
    ''' <returns>出力オブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) _
      As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

        ' Same pattern as ConvertTypeCounter, copying SizeCode and Count instead.
        If dest Is Nothing Then
            dest = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
