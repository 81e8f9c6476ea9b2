Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace V41toV345.UserAuth

    ''' <summary>
    ''' 利用者データ情報をConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollection変換
        ''' </summary>
        ''' <param name="sourceList">変換対象インスタンス</param>
        ''' <returns>変換されたCUserInfoCollectionクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As DataObjectV345.Device.UserAuth.CUserInfoCollection
            ' Forwards to the V41toV345 CUser in DataConvertV41. This wrapper adds no checks on
            ' the source collection.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CUser.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CUserInfoCollection情報の移し変え
        ''' </summary>
        ''' <param name="sourceList">移し変え元インスタンス</param>
        ''' <param name="destList">移し変え先インスタンス</param>
        ''' <param name="intStartIndex">インデックス調整値</param>
        ''' <returns>移し変え終了時のインデックスを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV345.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, and the returned end index is the library's, passed back
            ' unchanged.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' 利用者データ情報を作成する
        ''' </summary>
        ''' <param name="source">Convert元インスタンス</param>
        ''' <param name="dest">Convert先インスタンス</param>
        ''' <returns>Convertされた利用者データ情報クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV345.Device.UserAuth.CUserInfo) As DataObjectV345.Device.UserAuth.CUserInfo

            ' dest is ByVal, as in CTrack.ConvertItem, so only the return value can carry a
            ' replaced instance.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' AuthUserSetting の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="source">入力 AuthUserSetting の情報</param>
        ''' <param name="dest">All含む情報インスタンス</param>
        ''' <returns>変換後 CAuthUserSetting 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V41.CAuthUserSetting, ByRef dest As V345.CAuthUserSetting) As V345.CAuthUserSetting
            ' AuthUserSetting conversion with dest ByRef, so an instance the library assigns to it
            ' reaches the caller.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function
        ''' <summary>
        ''' TypeCounter の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="source">入力 TypeCounter の情報</param>
        ''' <param name="dest">All(V3.4.5)</param>
        ''' <returns>変換後 CTypeCounter 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V41.CTypeCounter, _
         ByRef dest As V345.CTypeCounter) As V345.CTypeCounter

            ' V41 and V345 here alias UserAuth.Parameter, the same types CTrack.ConvertTypeCounter
            ' takes. This one forwards to CUser in the library.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function
        ''' <summary>
        ''' SizeCounter の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="source">入力 SizeCounter の情報</param>
        ''' <param name="dest">All(V3.4.5)</param>
        ''' <returns>変換後 CSizeCounter 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V41.CSizeCounter, _
         ByRef dest As V345.CSizeCounter) As V345.CSizeCounter
            ' Size counter counterpart, also forwarding to CUser in the library with dest ByRef.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function



    End Class
End Namespace
