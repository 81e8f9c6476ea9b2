' Converts V2.3 user-authentication data into V4.0: user collections, a range copy into an
' existing V4.0 collection, single users, the user-authentication settings, and the type and
' paper-size counter limits. Each method is a two-step chain through V3.0, using the same-named
' method of the V23toV30 CUser converter and then of the V30toV40 CUser converter. Mapping rules
' and defaults therefore live in those converters. No state is shared between calls.
Namespace V23toV40.UserAuth
    Public Class CUser
        ''' <summary>ユーザー認証情報の複数生成</summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection
            Dim mapV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' Both steps return new collections, so the caller's V2.3 list is the only input and
            ' nothing is merged into an existing V4.0 collection.
            Dim retObj As DataObjectV40.Device.UserAuth.CUserInfoCollection = v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CUser.CreateCollection(mapV30)

            Return retObj
        End Function

        ''' <summary>ユーザー認証情報の範囲コピー</summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim retValue As Integer
            ' For the range copy, the V2.3 list is first converted in full with CreateCollection,
            ' not with a range-limited call. destList and intStartIndex go unchanged to the
            ' V30toV40 MoveCollection, whose Integer result is returned as is.
            Dim mapV30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            retValue = v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CUser.MoveCollection(mapV30, destList, intStartIndex)
            Return retValue
        End Function

        ''' <summary>ユーザー認証情報の単一生成</summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV40.Device.UserAuth.CUserInfo) As DataObjectV40.Device.UserAuth.CUserInfo
            ' dest is taken ByVal here, so if the V4.0 step builds a replacement object, the
            ' caller gets it only from the return value. The caller's own variable still points at
            ' what it passed.
            Dim retItemV30 As v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            Dim retItem As v4.DataObjectV40.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CUser.ConvertItem(retItemV30, dest)
            Return retItem
        End Function

        ''' <summary>ユーザー認証の動作設定情報</summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            ' As in the counter converters below, the V3.0 intermediate is always built from
            ' Nothing. Only the caller's ByRef dest reaches the V3.0-to-V4.0 step, which decides
            ' whether dest is filled or replaced.
            Dim retItemV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Dim retItem As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CUser.ConvertAuthUserSetting(retItemV30, dest)
            Return retItem
        End Function

        ''' <summary>種類別カウンター制限情報</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim retItemV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Dim retItem As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CUser.ConvertTypeCounter(retItemV30, dest)
            Return retItem
        End Function

        ''' <summary>用紙サイズ別カウンター制限情報</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim retItemV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Dim retItem As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CUser.ConvertSizeCounter(retItemV30, dest)
            Return retItem
        End Function

    End Class
End Namespace
