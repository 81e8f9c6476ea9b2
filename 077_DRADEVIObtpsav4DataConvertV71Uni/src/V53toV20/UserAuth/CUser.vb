' Converts user records from V53 to V2 by running each object through the V53-to-V30, V30-to-V23
' and V23-to-V20 CUser converters in that order. oAppOption is consumed only by the first stage,
' so any option-dependent mapping happens while the V30 form is produced. The collection,
' single-entry, auth-user-setting and counter wrappers all share this path. The caller's
' destination object or start index reaches only the last stage. Intermediate V30 and V23 objects
' are local to one call.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV20.UserAuth
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報(個別データグループ)設定Collection作成
        ''' </summary>
        ''' <param name="sourceList">変換元(V53)</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' oAppOption goes only to the V53-to-V30 call. The V30-to-V23 and V23-to-V20 calls
            ' take just the collection.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
        End Function

        ''' <summary>
        ''' ユーザー情報(個別データグループ)設定Collection作成
        ''' </summary>
        ''' <param name="sourceList">変換元(V53)</param>
        ''' <param name="destList">変換後(V2)</param>
        ''' <param name="intStartIndex">変換元コレクションのスタートインデックス</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換元コレクションの最後まで変換した場合、-1、最大登録数分を変換した場合、再開インデックス</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' intStartIndex is applied by the final stage to the V23 collection built from the
            ' whole source. Each resumed call therefore converts the full source again before
            ' paging continues from that index.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(V53toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ユーザー情報(個別データグループ)設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo
            ' Both intermediate stages receive Nothing as their destination. Because dest is
            ' ByVal, a replacement made by the final stage does not reach the caller's variable,
            ' so callers must use the return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V53toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), _
                                                                                   dest)
        End Function

        ''' <summary>
        ''' ユーザー(個別データグループ)設定 変換
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換後(V2)</returns>
        ''' <remarks>PSA用</remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByVal oAppOption As CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            Dim _source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting = source
            ' Starts as Nothing, so the first stage is given no existing V30 object.
            Dim _v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim _v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' oAppOption is forwarded here and to no other stage of this method.
            _v30 = V53toV30.UserAuth.CUser.ConvertAuthUserSetting(_source, _v30, oAppOption)
            _v23 = Nothing
            ' The V30-to-V23 result is passed directly into the final stage with the caller's
            ' dest, and that stage's result is returned.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(_v30, _v23), dest)
        End Function

        ''' <summary>
        '''  種類別(個別データグループ)設定
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim _source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = source
            Dim _v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim _v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Counter conversion takes no oAppOption, unlike the user, collection and
            ' auth-user-setting methods of this class.
            _v30 = V53toV30.UserAuth.CUser.ConvertTypeCounter(_source, _v30)
            _v23 = Nothing
            ' Only the final stage sees the caller's dest. Its return value is the converted V2
            ' type counter.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(_v30, _v23), dest)
        End Function

        ''' <summary>
        '''  用紙サイズ(個別データグループ設定)
        ''' </summary>
        ''' <param name="source">変換元(V53)</param>
        ''' <param name="dest">変換後(V2)</param>
        ''' <returns>変換後(V2)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim _source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter = source
            Dim _v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim _v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Paper-size counters follow the same route: V30 first, with Nothing as its
            ' destination.
            _v30 = V53toV30.UserAuth.CUser.ConvertSizeCounter(_source, _v30)
            _v23 = Nothing
            ' The V23 intermediate is produced inline and passed straight to the V23-to-V20 stage
            ' along with dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(_v30, _v23), dest)
        End Function

    End Class
End Namespace
