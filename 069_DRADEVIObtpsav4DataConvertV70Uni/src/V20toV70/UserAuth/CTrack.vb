' Converts user-authentication track records, and the track settings and counters inside them,
' from V20 to V70. Every method hands its input to the V20toV23 converter, feeds that result to
' V23toV30, and then gives the V30 result to the V30toV70 converter, whose return value is passed
' back unchanged. The two earlier stages always get Nothing as destination, so the caller's dest
' or destList only reaches the V30toV70 call. No fields are kept, so calls are independent of each
' other.
Namespace V20toV70.UserAuth
    ''' <summary>
    ''' Trackオブジェクト(認証機能用)の 単項目変換、一覧変換、列変換 を行うクラスです
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Trackオブジェクト一覧を列変換します
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト一覧</param>
        ''' <returns>変換後オブジェクト一覧</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection
            ' Each stage takes the whole list, and the V70 collection returned is the one built by
            ' the V30toV70 CreateCollection. If sourceList is empty or Nothing, the outcome is
            ' decided by those converters, not here.
            CreateCollection = v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Trackオブジェクト一覧を範囲列挙し列変換します
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト一覧</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換後オブジェクト一覧</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' Only the final stage uses intStartIndex and destList: the first two stages convert
            ' the entire sourceList with CreateCollection. For a list of 500 tracks and a start
            ' index of 400, all 500 still pass through V20toV23 and V23toV30 before the V30toV70
            ' MoveCollection applies the index. The Integer returned is whatever that last call
            ' returns.
            MoveCollection = v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                                                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
                                                                             destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Trackオブジェクト単項目変換を行います
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As v4.DataObjectV70.Device.UserAuth.CTrackInfo) As v4.DataObjectV70.Device.UserAuth.CTrackInfo
            ' Unlike the other methods here, dest is taken ByVal, so even if the V30toV70
            ' ConvertItem replaces its destination, the caller's variable is not changed; rely on
            ' the returned object.
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                                                                                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' ユーザ認証時トラック項目設定変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings go through the same chain, with dest reaching only the V30toV70
            ' ConvertTrackSetting.
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.ConvertTrackSetting(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                                                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' ユーザカウンタ－計数(用紙種類)変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
                                                            ) As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            ' Paper-type counters follow the same three-stage chain, and the V23 and V30 counters
            ' exist only within this expression.
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.ConvertTypeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                                                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' ユーザカウンタ－計数(用紙サイズ)変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
                                                            ) As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            ' Paper-size counters follow the same chain, ending in the V30toV70
            ' ConvertSizeCounter.
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CTrack.ConvertSizeCounter(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                                                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
