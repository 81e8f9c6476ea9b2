' Converts V20-format user authentication data, both track records and user records, into the V322
' format. The CTrack and CUser classes mirror each other: every method chains a V20toV23
' converter, then V23toV40, then V40toV322, nesting the calls innermost-first so each stage's
' return type is the next stage's input. Intermediate stages are given Nothing as destination and
' build new objects, and only the final stage receives the caller's destination or collection.
' Neither class keeps state, and an exception from any stage reaches the caller unchanged.
Namespace V20toV322.UserAuth
  ''' <summary>
  ''' UserAuth.CTrackConverter の概要の説明です
  ''' </summary>
  Public Class CTrack
    ''' <summary>
    ''' V20とV23とV30のUserAuth.CTrackInfoから
    ''' V32のUserAuth.CTrackInfoへ変換したコレクションを作成します。
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>変換したコレクション</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
      ' objV23List is declared with the V40 collection type; it holds the result of the V20toV23
      ' stage after it has passed through V23toV40.
      Dim objV23List As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
      ' The V40 list is converted to V322 as a separate step, giving the returned collection.
      Dim destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection(objV23List)
      Return destList
    End Function

    ''' <summary>
    ''' V20とV23とV30のUserAuth.CTrackInfoから
    ''' V32のUserAuth.CTrackInfoへ変換したコレクションを作成します。
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="destList">変換先のコレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>0正常終了-1エラー</returns>
    ''' <remarks> V20とV23とV30のUserAuth.CTrackInfoから
    ''' V32のUserAuth.CTrackInfoへ変換したコレクションを作成します。</remarks>
    Public Shared Function _
      MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                    ByVal intStartIndex As Integer) _
    As Integer
      ' The first two stages always build whole new collections here, even though the final result
      ' goes into an existing list.
      Dim objV23List As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
      ' The final stage fills the caller's destList from intStartIndex, and its status code is
      ' returned as is; because destList is ByRef, a replaced collection reaches the caller.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection(objV23List, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' V20とV23とV30のUserAuth.CTrackInfoから
    ''' V32のUserAuth.CTrackInfoへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo

      ' The intermediate V23 and V40 track items are created new, since Nothing is passed as each
      ' stage's destination.
      Dim objV23 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
      ' dest is ByVal in this method, so if the final stage assigns a new object to it, the
      ' caller's variable is not changed; only the return value carries the result.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem(objV23, dest)

    End Function

    ''' <summary>
    ''' V20とV23とV30のUserAuth.Parameter.CTrackSettingから
    ''' V32のUserAuth.Parameter.CTrackSettingへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function _
      ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting

      ' Track settings go through the same two intermediate steps, ending as a V40 CTrackSetting.
      Dim objV23 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
      ' Here dest is ByRef, so whatever the V40toV322 stage assigns to it reaches the caller.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting(objV23, dest)

    End Function

    ''' <summary>
    ''' V20とV30のUserAuth.Parameter.CTypeCounterから
    ''' V32のUserAuth.Parameter.CTypeCounterへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function _
      ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

      ' The type counter is converted through the CTrack converter of each stage, while
      ' CUser.ConvertTypeCounter uses the CUser ones.
      Dim objV23 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
      ' The final stage gets the caller's dest ByRef, and its result is returned unchanged.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter(objV23, dest)

    End Function

    ''' <summary>
    ''' V20とV23とV30のUserAuth.Parameter.CSizeCounterから
    ''' V32のUserAuth.Parameter.CSizeCounterへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function _
      ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

      ' Size counters also follow the CTrack route, with new V23 and V40 objects created along the
      ' way.
      Dim objV23 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
      ' Only this last stage can write to the caller's dest.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter(objV23, dest)

    End Function

  End Class
End Namespace

Namespace V20toV322.UserAuth
  ''' <summary>
  ''' UserAuth.CUserConverter の概要の説明です
  ''' </summary>
  Public Class CUser
    ''' <summary>
    ''' V20とV23とV30のUserAuth.CUserInfoから
    ''' V32のUserAuth.CUserInfoへ変換したコレクションを作成します。
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>変換したコレクション</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
      ' Users follow the same collection route as tracks: V20toV23 and V23toV40 build new
      ' collections, and the second is held in objV23List with the V40 type.
      Dim objV23List As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
      ' The V40 user list becomes the returned V322 collection.
      Dim destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection(objV23List)
      Return destList
    End Function

    ''' <summary>
    ''' V20とV23とV30のUserAuth.CUserInfoから
    ''' V32のUserAuth.CUserInfoへ変換したコレクションを作成します。
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="destList">変換先のコレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>0正常終了-1エラー</returns>
    ''' <remarks>V20とV23とV30のUserAuth.CUserInfoから
    ''' V32のUserAuth.CUserInfoへ変換したコレクションを作成します。</remarks>
    Public Shared Function _
      MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                    ByVal intStartIndex As Integer) _
    As Integer
      ' Both intermediate user collections are built in full before anything is written to
      ' destList.
      Dim objV23List As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
      ' The final stage writes into destList from intStartIndex, and its return code passes
      ' straight back to the caller.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(objV23List, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' V20とV23とV30のUserAuth.CUserInfoから
    ''' V32のUserAuth.CUserInfoへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo

      ' Intermediate user items are new objects because each stage gets Nothing as destination.
      Dim objV23 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
      ' As in CTrack.ConvertItem, dest is ByVal, so a reassignment by the final stage stays local
      ' and only the returned object reaches the caller.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem(objV23, dest)

    End Function

    ''' <summary>
    ''' V20とV23とV30のUserAuth.Parameter.CAuthUserSettingから
    ''' V32のUserAuth.Parameter.CAuthUserSettingへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function _
      ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

      ' The auth user setting passes through V23 and V40 forms before the final conversion.
      Dim objV23 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
      ' dest is ByRef here and is passed only to the V40toV322 stage.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting(objV23, dest)

    End Function

    ''' <summary>
    ''' V20とV30のUserAuth.Parameter.CTypeCounterから
    ''' V32のUserAuth.Parameter.CTypeCounterへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function _
      ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

      ' This uses the CUser converter at every stage, while CTrack.ConvertTypeCounter uses the
      ' CTrack ones.
      Dim objV23 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
      ' The caller's dest is forwarded ByRef to the last stage, whose result is returned.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter(objV23, dest)

    End Function

    ''' <summary>
    ''' V20とV23とV30のUserAuth.Parameter.CSizeCounterから
    ''' V32のUserAuth.Parameter.CSizeCounterへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function _
      ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

      ' The size counter likewise runs through the CUser converter of each stage.
      Dim objV23 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
      ' Only the final V40toV322 stage sees dest, and its returned object is passed back
      ' unchanged.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter(objV23, dest)

    End Function

  End Class
End Namespace
