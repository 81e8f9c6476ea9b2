Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34

Namespace V20toV34.UserAuth
    ''' <summary>
    ''' 認証設定情報クラスのデータオブジェクトを提供します。
    ''' </summary>
    Public Class CAuthSetting


        ''' <summary>
        ''' 認証設定の項目部分を変換する
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As V4.DataObjectV34.Device.UserAuth.CAuthSetting) As V4.DataObjectV34.Device.UserAuth.CAuthSetting

            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.CAuthSetting = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(dest2, dest)

        End Function

        ''' <summary>
        ''' ActiveDirectoryオブジェクトを返す。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先インスタンス</returns>
        Public Shared Function ConvertList(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(dest2, dest)

        End Function
    End Class


    ''' <summary>
    ''' 計数管理設定情報クラスのデータオブジェクトを提供します。
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Trackのコレクションを返す。（設定されているTrackのリストで初期化したコレクションを返す）
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CTrackInfoCollection) As V4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(dest2)

        End Function
        ''' <summary>
        ''' TrackCollectionを返す。
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As V4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            '---  V20->V23  -----------------------------------
            Dim destList2 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(destList2, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Trackオブジェクトを返す。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As V4.DataObjectV34.Device.UserAuth.CTrackInfo) As V4.DataObjectV34.Device.UserAuth.CTrackInfo

            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.CTrackInfo = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, DirectCast(Nothing, V2.DataObjectV23.Device.UserAuth.CTrackInfo)), Nothing)
            '--- V30->V34   -----------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(dest2, dest)

        End Function

        ''' <summary>
        ''' 計数管理設定の項目部分を変換する。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As V4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(dest2, dest)
        End Function

        ''' <summary>
        ''' 種類別設定の項目部分を変換する。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(dest2, dest)
        End Function
        ''' <summary>
        ''' 読取サイズ別設定の項目部分を変換する。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(dest2, dest)
        End Function

    End Class


    ''' <summary>
    ''' 認証ユーザー情報クラスのデータオブジェクトを提供します。
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Userのコレクションを返す。（設定されているUserのリストで初期化したコレクションを返す）
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CUserInfoCollection) As V4.DataObjectV34.Device.UserAuth.CUserInfoCollection
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(dest2)

        End Function

        ''' <summary>
        ''' UserInfoCollectionを返す。
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As V4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            '---  V20->V23  -----------------------------------
            Dim destList2 As V3.DataObjectV30.Device.UserAuth.CUserInfoCollection = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(destList2, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Userオブジェクトを返す。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As V4.DataObjectV34.Device.UserAuth.CUserInfo) As V4.DataObjectV34.Device.UserAuth.CUserInfo
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.CUserInfo = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, DirectCast(Nothing, V2.DataObjectV23.Device.UserAuth.CUserInfo)), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(dest2, dest)

        End Function

        ''' <summary>
        ''' 認証ユーザー設定の項目部分を変換する。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As V4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting

            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(dest2, dest)

        End Function

        ''' <summary>
        ''' 種類別設定の項目部分を変換する。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(dest2, dest)

        End Function
        ''' <summary>
        ''' 読取サイズ別設定の項目部分を変換する。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            '---  V20->V23  -----------------------------------
            Dim dest2 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            '--- V30->V34  ------------------------------------
            Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(dest2, dest)

        End Function

    End Class

End Namespace
