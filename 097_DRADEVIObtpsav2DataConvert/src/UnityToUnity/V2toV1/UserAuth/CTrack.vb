' Converts track records from the v2 UserAuth data model into v1 TrackInfo objects.
' CreateCollection converts every v2 entry into a new collection. AddCollection converts only the
' entries flagged Appended, Modified or Deleted, sets them to Add and appends them to a collection
' the caller owns. Both send each entry through ConvertItem, which copies the track's ID, name,
' info, password and print-limit settings. ConvertItem resets every usage counter to the string
' "0" and copies no v2 counter values.
Imports DRADEVIO.PSA.User.Data
Imports DRADEVIO.PSA.User.Data.Info
Imports types_v2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports types_v1 = DRADEVIO.PSA.User.Data.Info
Imports DRADEVIO.PSA.User.Data.Info.Parameter
Imports DRADEVIO.PSA.Common
Imports DRADEVIO.PSA.Common.CEnumDefine
Namespace UnityToUnity.V2toV1.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds a new collection holding one converted TrackInfo for each v2 entry, in input order,
    ''' with no filtering by EditFlag, so an empty input gives an empty collection. The EditFlag of
    ''' each result stays at whatever a new TrackInfo holds, because ConvertItem never sets it for
    ''' tracks.
    ''' </summary>
    Public Shared Function CreateCollection(objV2TrackCollection As types_v2.CTrackInfoCollection) As TrackInfoDataCollection
        ' 変換結果
        Dim result As New TrackInfoDataCollection
        Dim converted As TrackInfo

        For Each objV2Track As types_v2.CTrackInfo In objV2TrackCollection
            ' 現地点
            converted = New TrackInfo()
            ' 変換結果をcollectionに追加する
            result.Add(ConvertItem(objV2Track, converted))
        Next

        ' リターン
        Return result
    End Function

    ''' <summary>
    ''' Appends to the caller's collection only the entries whose EditFlag is Appended, Modified
    ''' or Deleted, and returns how many were appended. For example, three entries flagged Add,
    ''' Update and Delete plus two with any other flag give 3.
    ''' </summary>
    Public Shared Function AddCollection(objV2TrackCollection As types_v2.CTrackInfoCollection, objV1TrackCollection As TrackInfoDataCollection) As Integer
        Dim converted As TrackInfo
        ' This refers to the caller's own collection, not a copy, so every Add below can be seen
        ' by the caller after return, and clearing this variable at the end does not empty it.
        Dim addTargetCollection As TrackInfoDataCollection = objV1TrackCollection

        Dim addCnt As Integer = 0

        ' An empty source, or one with no Appended, Modified or Deleted entries, leaves the target
        ' unchanged and returns 0.
        For Each objV2Track As types_v2.CTrackInfo In objV2TrackCollection
            Select Case objV2Track.EditFlag
                ' Every selected entry goes in with EditFlag Add, including one flagged
                ' Deleted.
                Case bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Appended _
                    , bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Modified _
                    , bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted

                    ' 現地点
                    converted = New TrackInfo()
                    ' 追加データ設定
                    converted.EditFlag = EDirtyFlag.Add
                    ' 現地点に設定を追加する
                    ConvertItem(objV2Track, converted)

                    ' collectionに追加する
                    addTargetCollection.Add(converted)

                    ' 処理件数を増やす
                    addCnt = addCnt + 1
            End Select
        Next

        ' 解放
        addTargetCollection = Nothing

        ' 結果
        Return addCnt

    End Function

    ''' <summary>
    ''' Fills objV1Track in place and returns that same object. When it is Nothing, a new TrackInfo
    ''' is created, and because the parameter is ByRef it is also assigned back to a variable the
    ''' caller passed. Values already in the target and not overwritten below are kept, such as the
    ''' EditFlag that AddCollection sets.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(objV2Track As types_v2.CTrackInfo, Optional ByRef objV1Track As TrackInfo = Nothing) As TrackInfo
        If objV1Track Is Nothing Then
            objV1Track = New TrackInfo()
        End If
        With objV1Track
            With .TrackSetting
                .TrackID = objV2Track.TrackSetting.TrackID
                ' CStr(True) yields the string "True", so every converted track is stored as an
                ' entry whatever the v2 data holds.
                .Entry = CStr(True)
                .TrackName = objV2Track.TrackSetting.TrackName
                .TrackInfo = objV2Track.TrackSetting.TrackInfo
                .TrackPassword = objV2Track.TrackSetting.TrackPassword
                ' The track-level LimitOn is taken from the v2 total-print setting, and the
                ' TotalPrint block below receives only its Limit. The black-and-white and colour
                ' blocks each copy LimitOn, Print and Limit one to one.
                .LimitOn = objV2Track.TrackSetting.TotalPrint.LimitOn
                With .TotalPrint
                    .Limit = objV2Track.TrackSetting.TotalPrint.Limit
                End With
                With .BwPrint
                    .LimitOn = objV2Track.TrackSetting.BwPrint.LimitOn
                    .Print = objV2Track.TrackSetting.BwPrint.Print
                    .Limit = objV2Track.TrackSetting.BwPrint.Limit
                End With
                With .ColorPrint
                    .LimitOn = objV2Track.TrackSetting.ColorPrint.LimitOn
                    .Print = objV2Track.TrackSetting.ColorPrint.Print
                    .Limit = objV2Track.TrackSetting.ColorPrint.Limit
                End With
            End With
            With .TrackCounter
                ' Only the counter's TrackID comes from v2, and it is read from TrackCounter, not
                ' TrackSetting, so the v1 setting ID and counter ID each mirror their own v2
                ' source.
                .TrackID = objV2Track.TrackCounter.TrackID
                With .TotalCounterInfo
                    ' Every counter from here on is set to "0" instead of copied. A converted
                    ' track therefore starts with zero usage in the total, copy, print, scan, fax
                    ' and other counters, including each large-size sub-counter.
                    .BwCounter = "0"
                    .FullColorCounter = "0"
                    .MonoColorCounter = "0"
                    .BiColorCounter = "0"
                    .DuplexCounter = "0"
                    .TotalCounter = "0"
                    With .LargeSizeCounterInfo
                        .BwCounter = "0"
                        .FullColorCounter = "0"
                        .MonoColorCounter = "0"
                        .DuplexCounter = "0"
                        .BiColorCounter = "0"
                        .TotalCounter = "0"
                    End With
                End With
                With .CopyCounterInfo
                    .BwCounter = "0"
                    .FullColorCounter = "0"
                    .MonoColorCounter = "0"
                    .BiColorCounter = "0"
                    .DuplexCounter = "0"
                    .TotalCounter = "0"
                    With .LargeSizeCounterInfo
                        .BwCounter = "0"
                        .FullColorCounter = "0"
                        .MonoColorCounter = "0"
                        .DuplexCounter = "0"
                        .BiColorCounter = "0"
                        .TotalCounter = "0"
                    End With
                End With
                With .PrintCounterInfo
                    .BwCounter = "0"
                    .FullColorCounter = "0"
                    .MonoColorCounter = "0"
                    .BiColorCounter = "0"
                    .DuplexCounter = "0"
                    .TotalCounter = "0"
                    With .LargeSizeCounterInfo
                        .BwCounter = "0"
                        .FullColorCounter = "0"
                        .MonoColorCounter = "0"
                        .DuplexCounter = "0"
                        .BiColorCounter = "0"
                        .TotalCounter = "0"
                    End With
                End With
                With .ScanCounterInfo
                    .ScanCounter = "0"
                    .LargeSizeScanCounter = "0"
                    .PrintCounter = "0"
                    .LargeSizePrintCounter = "0"
                End With
                With .FaxCounterInfo
                    .FaxSendCounter = "0"
                End With
                With .OtherCounterInfo
                    .DocumentCounter = "0"
                    .PaperCounter = "0"
                End With
            End With
            ' 追加 -- CopyCounter.vb は変換していないがとりあえずここで初期化
            .ClearCounterFlag = False

        End With

        ' The returned object is the same instance now held in objV1Track.
        Return objV1Track
    End Function
End Class
End Namespace
