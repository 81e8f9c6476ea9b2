' Converts V23 user data to V30: user collections, single users, per-user auth settings, and type
' and size counters. The six methods pass their arguments straight to the same-named methods of
' the CUser converter in the V30 data-convert library and return its results without change, so
' collection building, placement from a start index and field mapping are all decided there.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObjectV23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V23toV30.UserAuth
    Public Class CUser


        ''' <summary>
        ''' CUserInfoオブジェクトコレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換前CUserInfoCollectionオブジェクト(V2)</param>
        ''' <returns>変換後CUserInfoCollectionオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.CUserInfoCollection) As DataObjectV30.CUserInfoCollection
            ' The V30 user collection is created by the library from the V23 collection alone.
            CreateCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CUserインスタンスコレクションデータの設定
        ''' </summary>
        ''' <param name="sourceList">返還元CUserInfoCollectionオブジェクト(V2)</param>
        ''' <param name="destList">返還先CUserInfoCollectionオブジェクト(V30)</param>
        ''' <param name="intStartIndex">返還先開始インデックス</param>
        ''' <returns>0:返還先開始インデックス, 1:返還先終了インデックス </returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.CUserInfoCollection, _
                                             ByRef destList As DataObjectV30.CUserInfoCollection, _
                                                   ByVal intStartIndex As Integer) As Integer
            ' Items are placed into destList starting at intStartIndex by the library, and its
            ' Integer result is returned as is. destList is forwarded ByRef.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' CUserInfoインスタンスデータの設定
        ''' </summary>
        ''' <param name="source">変換前CUserInfoオブジェクト(V2)</param>
        ''' <param name="dest">変換後CUserInfoオブジェクト(V30)</param>
        ''' <returns>返還後開始インデックスCUserInfoオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Overloads Function ConvertItem(ByVal source As DataObjectV23.CUserInfo, _
                                             ByVal dest As DataObjectV30.CUserInfo) As DataObjectV30.CUserInfo
            ' dest is ByVal here, so any replacement object exists only in the return value, which
            ' callers should use instead of their original reference.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' CAuthUserSettingインスタンスオブジェクトデータの設定
        ''' </summary>
        ''' <param name="source">変換前CAuthUserSettingインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">CAuthUserSettingインスタンスオブジェクト(V30)</param>
        ''' <returns>CAuthUserSettingインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23Param.CAuthUserSetting, _
                                            ByRef dest As DataObjectV30Param.CAuthUserSetting) As DataObjectV30Param.CAuthUserSetting
            ' Per-user auth settings are converted with a ByRef dest that is passed through
            ' unchanged.
            ConvertAuthUserSetting = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' CTypeCounterインスタンスオブジェクトデータの設定
        ''' </summary>
        ''' <param name="source">変換前CTypeCounterインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CTypeCounterインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CTypeCounterインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23Param.CTypeCounter, _
                                               ByRef dest As DataObjectV30Param.CTypeCounter) As DataObjectV30Param.CTypeCounter
            ' Type counters are forwarded with ByRef dest, matching the other counter conversions.
            ConvertTypeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function


        ''' <summary>
        ''' CSizeCounterインスタンスオブジェクトデータの設定
        ''' </summary>
        ''' <param name="source">変換前CSizeCounterインスタンスオブジェクト(V2)</param>
        ''' <param name="dest">変換後CSizeCounterインスタンスオブジェクト(V30)</param>
        ''' <returns>変換後CSizeCounterインスタンスオブジェクト(V30)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23Param.CSizeCounter, _
                                                 ByRef dest As DataObjectV30Param.CSizeCounter) As DataObjectV30Param.CSizeCounter

            ' Size counters use the same pass-through, with no adjustment in this layer.
            ConvertSizeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class

End Namespace
