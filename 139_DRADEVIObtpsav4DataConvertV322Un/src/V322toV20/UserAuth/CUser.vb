Imports fromV2 = DRADEVIO.bt.psa.v2.DataObject
Imports fromV22 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports fromV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports fromV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V23toV2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V322toV20.UserAuth
''' <summary>
''' Converts user info, authenticated user settings and counters from V322 down to V20 in three
''' hops: V322 to V40, V40 to V23, then V23 to V20 through the V23toV2 alias. This class sits in the
''' V322toV20 namespace, not the V23 one.
''' </summary>
Public Class CUser

#Region "UserInfo"

    ''' <summary>
    ''' ソースの CUserInfoCollection を Dest の CUserInfoCollection にコンバートします.
    ''' </summary>
    ''' <param name="sourceList">コンバート対象情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <history>2011/01/08 V20移行対応</history>
    Public Shared Function CreateCollection(ByVal sourceList As fromV322.Device.UserAuth.CUserInfoCollection) As fromV2.Device.UserAuth.CUserInfoCollection
        ' Both intermediate collections are created fresh, and only the last hop produces the V20
        ' result.
        Dim v23 As fromV22.Device.UserAuth.CUserInfoCollection = V40toV23.UserAuth.CUser.CreateCollection(V322toV40.UserAuth.CUser.CreateCollection(sourceList))
        Return V23toV2.UserAuth.CUser.CreateCollection(v23)
    End Function
    ''' <summary>
    ''' ソースの CUserInfoCollection を Dest の CUserInfoCollection にコンバートします.(上書き)
    ''' </summary>
    ''' <param name="sourceList">コンバート対象情報</param>
    ''' <param name="intStartIndex">開始位置</param>
    ''' <returns>追加した件数</returns>
    ''' <history>2011/01/08 V20対応</history>
    Public Shared Function MoveCollection(ByVal sourceList As fromV322.Device.UserAuth.CUserInfoCollection, ByRef destList As fromV2.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' Both intermediate lists are built with CreateCollection. Only the last hop writes into
        ' destList from intStartIndex and returns the count.
        Dim v23 As fromV22.Device.UserAuth.CUserInfoCollection = V40toV23.UserAuth.CUser.CreateCollection(V322toV40.UserAuth.CUser.CreateCollection(sourceList))
        Return V23toV2.UserAuth.CUser.MoveCollection(v23, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' ソースの CUserInfo を Dest の CUserInfo にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <history>2011/01/08 V20移行対応</history>
    Public Shared Function ConvertItem(ByVal source As fromV322.Device.UserAuth.CUserInfo, ByVal dest As fromV2.Device.UserAuth.CUserInfo) As fromV2.Device.UserAuth.CUserInfo
        ' Both intermediate steps get Nothing as target. dest is ByVal, so a new object made by
        ' the last step reaches the caller only through the return value.
        Dim v23 As fromV22.Device.UserAuth.CUserInfo = V40toV23.UserAuth.CUser.ConvertItem(V322toV40.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
        Return V23toV2.UserAuth.CUser.ConvertItem(v23, dest)
    End Function
#End Region

#Region "AuthUserSetting"
    ''' <summary>
    ''' ソースの CAuthUserSetting を Dest の CAuthUserSetting にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <remarks>ソース用のバージョンがない場合は Nothing を返します.</remarks>
    ''' <history>2011/01/08 V20対応</history>
    Public Shared Function ConvertAuthUserSetting(ByVal source As fromV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As fromV2.Device.UserAuth.Parameter.CAuthUserSetting) As fromV2.Device.UserAuth.Parameter.CAuthUserSetting
        ' The temporaries hold each model in turn. Only the last hop receives the caller's ByRef
        ' dest.
        Dim temp1 As fromV322.Device.UserAuth.Parameter.CAuthUserSetting = source
        Dim temp2 As fromV40.Device.UserAuth.Parameter.CAuthUserSetting = V322toV40.UserAuth.CUser.ConvertAuthUserSetting(temp1, Nothing)
        Dim temp3 As fromV22.Device.UserAuth.Parameter.CAuthUserSetting = V40toV23.UserAuth.CUser.ConvertAuthUserSetting(temp2, Nothing)
        Dim temp4 As fromV2.Device.UserAuth.Parameter.CAuthUserSetting = V23toV2.UserAuth.CUser.ConvertAuthUserSetting(temp3, dest)
        Return temp4

    End Function
#End Region

#Region "TypeCounter"

    ''' <summary>
    ''' ソースの CTypeCounter を Dest の CTypeCounter にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <remarks>ソース用のバージョンがない場合は Nothing を返します.</remarks>
    ''' <history>2011/01/08 V20対応</history>
    Public Shared Function ConvertTypeCounter(ByVal source As fromV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As fromV2.Device.UserAuth.Parameter.CTypeCounter) As fromV2.Device.UserAuth.Parameter.CTypeCounter
        ' Same three-hop chain as ConvertAuthUserSetting. The order cannot change because each
        ' converter takes only the previous model's type.
        Dim temp1 As fromV322.Device.UserAuth.Parameter.CTypeCounter = source
        Dim temp2 As fromV40.Device.UserAuth.Parameter.CTypeCounter = V322toV40.UserAuth.CUser.ConvertTypeCounter(temp1, Nothing)
        Dim temp3 As fromV22.Device.UserAuth.Parameter.CTypeCounter = V40toV23.UserAuth.CUser.ConvertTypeCounter(temp2, Nothing)
        Dim temp4 As fromV2.Device.UserAuth.Parameter.CTypeCounter = V23toV2.UserAuth.CUser.ConvertTypeCounter(temp3, dest)
        Return temp4
    End Function

#End Region

#Region "SizeCounter"
    ''' <summary>
    ''' ソースの CSizeCounter を Dest の CSizeCounter にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <param name="dest">コンバート先情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <remarks>ソース用のバージョンがない場合は Nothing を返します.</remarks>
    ''' <history>2011/01/08 V20対応</history>
    Public Shared Function ConvertSizeCounter(ByVal source As fromV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As fromV2.Device.UserAuth.Parameter.CSizeCounter) As fromV2.Device.UserAuth.Parameter.CSizeCounter
        ' Same chain again. The earlier hops get Nothing, so the caller's dest is touched only by
        ' the V23-to-V20 step.
        Dim temp1 As fromV322.Device.UserAuth.Parameter.CSizeCounter = source
        Dim temp2 As fromV40.Device.UserAuth.Parameter.CSizeCounter = V322toV40.UserAuth.CUser.ConvertSizeCounter(temp1, Nothing)
        Dim temp3 As fromV22.Device.UserAuth.Parameter.CSizeCounter = V40toV23.UserAuth.CUser.ConvertSizeCounter(temp2, Nothing)
        Dim temp4 As fromV2.Device.UserAuth.Parameter.CSizeCounter = V23toV2.UserAuth.CUser.ConvertSizeCounter(temp3, dest)
        Return temp4
    End Function
#End Region


End Class
End Namespace
