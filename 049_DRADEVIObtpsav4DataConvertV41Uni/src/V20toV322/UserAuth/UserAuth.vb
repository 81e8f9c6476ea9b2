' Converts user authentication data, meaning user records, track records and their counters, from
' v2.0 data objects to v3.2.2. Unlike the v3.2 converters, the route runs through v4.0: V20toV23,
' then V23toV40, then V40toV322, so the last step goes from a v4.0 form down to v3.2.2. CUser and
' CTrack share one pattern, each offering collection creation, a move into an existing destination
' collection, item conversion and parameter conversions. Each method calls the matching method of
' its own class at every stage. The intermediate stages always get Nothing as the destination, and
' only the V40toV322 stage sees the caller's dest or destList.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV322.UserAuth

#Region " User Class "
    ''' <summary>ユーザークラス</summary>
    Public Class CUser

        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            ' The v2.0 list becomes v2.3 and then v4.0, and that v4.0 collection is the only
            ' intermediate value kept, just long enough to feed the final stage.
            Dim tempSour As DataObjectV40.Device.UserAuth.CUserInfoCollection = V23toV40.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' The final stage converts from v4.0 down to v3.2.2, and its collection is returned as
            ' is.
            Return V40toV322.UserAuth.CUser.CreateCollection(tempSour)

        End Function

        ''' <summary>
        ''' コレクションコピー、変換
        ''' </summary>
        ''' <returns>destList数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The inner stages create fresh collections, and destList and intStartIndex are handed
            ' only to the V40toV322 move, whose result is passed back unchanged.
            Dim tempSour As DataObjectV40.Device.UserAuth.CUserInfoCollection = V23toV40.UserAuth.CUser.CreateCollection(V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Return V40toV322.UserAuth.CUser.MoveCollection(tempSour, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 個別要素変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV322.Device.UserAuth.CUserInfo) As DataObjectV322.Device.UserAuth.CUserInfo
            ' dest is ByVal here, unlike the ByRef dest of the parameter conversions, so if the
            ' final stage replaces the object instead of filling it, the caller's variable keeps
            ' its old reference and the return value is the one to use.
            Dim tempSour As DataObjectV40.Device.UserAuth.CUserInfo = V23toV40.UserAuth.CUser.ConvertItem(V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

            Return V40toV322.UserAuth.CUser.ConvertItem(tempSour, dest)

        End Function

        ''' <summary>ユーザー認証設定</summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            ' The authentication setting follows the same route, with Nothing as the destination
            ' for both inner stages.
            Dim tempSour As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = V23toV40.UserAuth.CUser.ConvertAuthUserSetting(V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            Return V40toV322.UserAuth.CUser.ConvertAuthUserSetting(tempSour, dest)

        End Function

        ''' <summary>
        ''' CUser and CTrack both have a counter conversion with this same signature, and this one
        ''' runs the CUser converters at every stage, so a change to one class does not reach the
        ''' other.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            Dim tempSour As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = V23toV40.UserAuth.CUser.ConvertTypeCounter(V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)

            Return V40toV322.UserAuth.CUser.ConvertTypeCounter(tempSour, dest)

        End Function

        ''' <summary>
        ''' Size counters take the same CUser route as type counters, and only the caller's dest
        ''' reaches the V40toV322 stage.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            Dim tempSour As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = V23toV40.UserAuth.CUser.ConvertSizeCounter(V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)

            Return V40toV322.UserAuth.CUser.ConvertSizeCounter(tempSour, dest)

        End Function

    End Class
#End Region

#Region " Track Class "
    ''' <summary>従量課金用ログインカウンター</summary>
    Public Class CTrack

        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            ' Track records use each stage's CTrack converters and pass through v2.3 and v4.0 as
            ' user records do.
            Dim tempSour As DataObjectV40.Device.UserAuth.CTrackInfoCollection = V23toV40.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            Return V40toV322.UserAuth.CTrack.CreateCollection(tempSour)

        End Function

        ''' <summary>
        ''' コレクションコピー、変換
        ''' </summary>
        ''' <returns>destList数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' As in CUser.MoveCollection, the inner stages only create collections, and destList
            ' is used at the final move alone.
            Dim tempSour As DataObjectV40.Device.UserAuth.CTrackInfoCollection = V23toV40.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            Return V40toV322.UserAuth.CTrack.MoveCollection(tempSour, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 個別要素変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo
            ' As in CUser.ConvertItem, dest arrives ByVal, so the returned object is the result to
            ' keep.
            Dim tempSour As DataObjectV40.Device.UserAuth.CTrackInfo = V23toV40.UserAuth.CTrack.ConvertItem(V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            Return V40toV322.UserAuth.CTrack.ConvertItem(tempSour, dest)

        End Function

        ''' <summary>従量課金用ログインカウンター設定</summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            ' Each stage converts the track setting through its CTrack converter, with Nothing as
            ' the destination at the two inner stages.
            Dim tempSour As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting = V23toV40.UserAuth.CTrack.ConvertTrackSetting(V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

            Return V40toV322.UserAuth.CTrack.ConvertTrackSetting(tempSour, dest)

        End Function

        ''' <summary>
        ''' This has the same signature as CUser.ConvertTypeCounter but goes through the CTrack
        ''' converters, so the class chosen decides which stage code runs.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            Dim tempSour As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = V23toV40.UserAuth.CTrack.ConvertTypeCounter(V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

            Return V40toV322.UserAuth.CTrack.ConvertTypeCounter(tempSour, dest)

        End Function

        ''' <summary>
        ''' Size counters for track records follow the type counter above through the CTrack
        ''' converters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            Dim tempSour As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = V23toV40.UserAuth.CTrack.ConvertSizeCounter(V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

            ' The caller's dest is given only to this last stage, and its result is returned
            ' unchanged.
            Return V40toV322.UserAuth.CTrack.ConvertSizeCounter(tempSour, dest)

        End Function

    End Class
#End Region

End Namespace
