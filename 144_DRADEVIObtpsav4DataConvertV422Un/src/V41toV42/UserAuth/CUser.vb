' Converts registered-user data from V41 to V42 objects: user collections, single user entries,
' and the per-user setting and the type and size counter parameters. Each method is a one-line
' pass-through to the same-named method of CUser in the DataConvertV42 converter. The mapping
' rules and the handling of Nothing or empty input therefore live there. The class keeps no state
' and needs no call order; it only gives callers of this assembly a V41toV42.UserAuth entry point.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV42.UserAuth
Namespace V41toV42.UserAuth

	''' <summary>
	''' UserAuth.Userを次バージョンへ変換する
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

        ''' <summary>
        ''' UserAuth.UserのListを所有するUserAuth.UserInfoCollectionを新規に作成する
        ''' </summary>
        ''' <param name="sourceList">変換元のUserInfoListを所有するUserInfoCollection</param>
        ''' <returns>変換先のUserInfoListを所有するUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
            ' Builds no collection itself; the new V42 UserInfoCollection is exactly what the
            ' DataConvertV42 converter returns for sourceList.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 変換元のUserInfoCollectionのList要素を変換先のListに移し変える
        ''' </summary>
        ''' <param name="sourceList">元になるUserInfoCollection</param>
        ''' <param name="destList">追加先のUserInfoCollection</param>
        ''' <param name="intStartIndex">追加先のListの追加開始インデックス</param>
        ''' <returns>int型 追加された個数が返る</returns>
        ''' <remarks>intStartIndexが存在すればそこに追加する。存在しなければ末尾に追加する</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' sourceList, destList and intStartIndex go through as given, and the count is
            ' returned unchanged. Since destList is ByRef, a collection the converter creates
            ' reaches the caller only when the converter's own parameter is ByRef too.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' UserAuth.Userの変換を行う
        ''' </summary>
        ''' <param name="source">変換元となるUserAuth.User</param>
        ''' <param name="dest">変換先となるUserAuth.User</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
            ' dest is ByVal here, unlike the parameter methods, so replacing it inside the
            ' converter does not update the caller's variable; rely on the returned CUserInfo.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' AuthUserSetting の変換を行う
        ''' </summary>
        ''' <param name="source">変換元となる AuthUserSetting</param>
        ''' <param name="dest">変換先となる AuthUserSetting</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so the caller's variable reflects any replacement made by a converter
            ' that also takes it ByRef. The return value is the converted CAuthUserSetting either
            ' way.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' TypeCounter の変換を行う
        ''' </summary>
        ''' <param name="source">変換元となる TypeCounter</param>
        ''' <param name="dest">変換先となる TypeCounter</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' This goes to the CUser converter rather than CTrack, although both classes expose a
            ' counter conversion with the same types.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' SizeCounter の変換を行う
        ''' </summary>
        ''' <param name="source">変換元となる SizeCounter</param>
        ''' <param name="dest">変換先となる SizeCounter</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' Likewise routed to CUser's size counter conversion in DataConvertV42; the result is
            ' returned untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V41toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
