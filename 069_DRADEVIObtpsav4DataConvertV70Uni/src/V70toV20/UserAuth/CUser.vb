' Converts V70 user-authentication user data to V20 by running each value through the V70toV30,
' V30toV23 and V23toV20 converters in that order. The CAppOption argument reaches only the first
' stage, because the later stages take no option, so any option-dependent mapping happens while
' the V30 form is produced. Intermediate results are passed on with Nothing as their destination,
' and only the final stage touches the caller's destination. No state is kept between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V70toV20.UserAuth
''' <summary>
''' ユーザー情報 相互変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CUser
	''' <summary>
	''' ユーザー情報コレクション　コピー
	''' </summary>
	''' <param name="sourceList">コピー元ユーザー情報コレクション</param>
	''' <returns>コピー先ユーザー情報コレクション</returns>
	''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
        ' Each nested call builds a new collection: V30 with the app option applied, then V23,
        ' then the V20 collection that is returned.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V30toV23.UserAuth.CUser.CreateCollection(V70toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)))
    End Function

	''' <summary>
	''' ユーザー情報コレクションコピー
	''' </summary>
	''' <param name="sourceList">コピー元ユーザー情報コレクション</param>
	''' <param name="destList">コピー先ユーザー情報コレクション</param>
	''' <param name="intStartIndex">コピー開始Index</param>
	''' <returns>コピー件数</returns>
	''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
													 ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' The V70 list is converted in full to a new V23 collection first. Only the final V23toV20
        ' MoveCollection places items into destList from intStartIndex, and its return value is
        ' passed straight back.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V30toV23.UserAuth.CUser.CreateCollection(V70toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' ユーザー情報コピー
    ''' </summary>
    ''' <param name="source">コピー元ユーザー情報</param>
    ''' <param name="dest">コピー先ユーザー情報</param>
    ''' <returns>ユーザー情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
        ' dest is ByVal, so the caller's variable keeps its reference whatever the last stage
        ' does, and the converted user comes back through the return value. oAppOption is used by
        ' the V70toV30 step only.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V30toV23.UserAuth.CUser.ConvertItem(V70toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing), dest)
    End Function

    ''' <summary>
    ''' ユーザー情報　コピー
    ''' </summary>
    ''' <param name="source">コピー元ユーザー情報</param>
    ''' <param name="dest">コピー先ユーザー情報</param>
    ''' <returns>コピー先ユーザー情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
        ' The auth user setting takes the same path. dest is ByRef and goes only to the V23toV20
        ' stage, so an object replaced there reaches the caller.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V70toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing), dest)
    End Function

	''' <summary>
    ''' カウンタ履歴リスト(タイプ別課金カウンタ)　コピー
	''' </summary>
    ''' <param name="source">コピー元　カウンタ履歴リスト(タイプ別課金カウンタ)</param>
    ''' <param name="dest">コピー先　カウンタ履歴リスト(タイプ別課金カウンタ)</param>
    ''' <returns>コピー先　カウンタ履歴リスト(タイプ別課金カウンタ)</returns>
	''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' The counter conversions take no app option, so the V70toV30 step runs with the source
        ' and a Nothing destination only.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V30toV23.UserAuth.CUser.ConvertTypeCounter(V70toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

	''' <summary>
    ''' カウンタ履歴リスト(サイズ別課金カウンタ)　コピー
	''' </summary>
    ''' <param name="source">コピー元　カウンタ履歴リスト(サイズ別課金カウンタ)</param>
    ''' <param name="dest">コピー先　カウンタ履歴リスト(サイズ別課金カウンタ)</param>
    ''' <returns>コピー先　カウンタ履歴リスト(サイズ別課金カウンタ)</returns>
	''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' This is the same chain as the type counter, applied to the size-based counter history.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V30toV23.UserAuth.CUser.ConvertSizeCounter(V70toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
