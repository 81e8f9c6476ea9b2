' Converts user information, user-authentication settings and the per-function and per-size user
' counters from the 2.0 data model to 4.0, passing each value through 2.3 and 3.0 on the way.
' Collection methods chain each step's CreateCollection, while MoveCollection builds the 3.0
' collection the same way and lets the 4.0 step write it into an existing list. The item, setting
' and counter methods chain per-step converters, handing only the caller's dest to the last step.
' No state is shared between calls.
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV40=DRADEVIO.bt.psa.v4.DataConvertV40
Imports DataConvertV41=DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV40=DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40.UserAuth
    ''' <summary>
    ''' This class mirrors CTrack's shape for user records. Its counter methods take the same
    ''' counter types as CTrack's but call the CUser converter at each step, so the user and track
    ''' counter paths stay separate.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollectionデータを作成する
        ''' </summary>
        ''' <returns>適合するデータが格納されていればてー手リキャストして格納</returns>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        ''' </history>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection _
                                                ) As DataObjectV40.Device.UserAuth.CUserInfoCollection

            ' The 2.0 list becomes a new 2.3 collection, then a new 3.0 collection, then the
            ' returned 4.0 collection. No caller-owned list is changed along the way.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection( _
                        DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection( _
                                sourceList)))
        End Function

        ''' <summary>
        ''' CUserInfoコレクションを一括変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のデータ一覧</param>
        ''' <param name="destList">一覧変換先のデータ一覧</param>
        ''' <param name="intStartIndex">destListの変換開始位置</param>
        ''' <returns>変換したデータの件数</returns>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, _
                                        ByRef destList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer) As Integer

            ' The first two steps build throwaway 2.3 and 3.0 collections. Only the final step
            ' touches destList, filling it from intStartIndex and returning how many items that
            ' step reports as converted.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection( _
                    DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                            DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection( _
                                sourceList)), _
                    destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CUserInfoデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ(なしの時は新規作成)</param>
        ''' <returns>変換先のデータ</returns>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        '''       2009/09/21 CMN-MW20Z005-買取(1) ユーザー認証
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo) As DataObjectV40.Device.UserAuth.CUserInfo

            ' Literal Nothing is the destination for both intermediate steps, so each earlier
            ' stage receives no object to reuse. Since dest is ByVal, the converted user reaches
            ' the caller only through the return value.
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem( _
                                        source, Nothing), Nothing), _
                            dest)
        End Function

        ''' <summary>
        ''' CAuthUserSettingデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ(なしの時は新規作成)</param>
        ''' <returns>変換先のデータ</returns>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        ''' </history>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

            ' The authentication-setting chain keeps its 2.3 and 3.0 results in these locals. They
            ' are cleared to Nothing on every call.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Only the 4.0 dest passed by the caller is shared with the final step. Nothing from
            ' this 3.0 stage outlives the call.
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' 連鎖してVer4.0のデータにする
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                                        source, V23Dest), V30Dest), _
                            dest)
        End Function
        ''' <summary>
        ''' User情報のユーザーカウンター(機能別)を作成する
        ''' </summary>
        ''' <param name="source">機能別コーンター情報</param>
        ''' <param name="dest">作成済ユーザーカウンター情報</param>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        ''' </history>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            ' These are fresh intermediate destinations for the per-function user counter, so
            ' separate conversions never share an object.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' The 3.0 counter produced here is consumed at once by the 4.0 step and is never
            ' returned on its own.
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' 連鎖してVer4.0のデータにする
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter( _
                                        source, V23Dest), V30Dest), _
                            dest)
        End Function
        ''' <summary>
        ''' User情報のユーザーカウンター(サイズ別)を作成する
        ''' </summary>
        ''' <param name="source">サイズ別コーンター情報</param>
        ''' <param name="dest">作成済ユーザーカウンター情報</param>
        ''' <history>
        '''     2009/09/02 MW3.0移行
        ''' </history>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            ' These are fresh intermediate destinations for the per-size user counter, used the
            ' same way as in ConvertTypeCounter.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' The 2.0 counter passes through 2.3 and this 3.0 stage before the 4.0 step writes
            ' into dest.
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' 連鎖してVer4.0のデータにする
            Return DataConvertV41.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter( _
                            DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                                    DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter( _
                                        source, V23Dest), V30Dest), _
                            dest)
        End Function

    End Class
End Namespace
