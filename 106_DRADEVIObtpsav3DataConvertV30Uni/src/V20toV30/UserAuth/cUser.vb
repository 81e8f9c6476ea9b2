' Converts version 2.0 user-authentication data to version 3.0 in two stages rather than directly.
' Each method first turns its input into the version 2.3 form with the matching V20toV23
' converter, then passes that intermediate to the matching V23toV30 method together with the
' caller's destination. The final-stage result is what each method returns. The methods share no
' state, so they can be called in any order.
Namespace V20toV30.UserAuth
Public Class CUser

    ''' <summary>
    ''' 機能:渡された一覧からユーザIDの一覧を新規に作成して返します
    ''' 引数:移し変え元
    ''' 戻値:CUserInfoCollection オブジェクト
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        Dim convertList23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Dim convertList30 As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

        ' The whole source list becomes a new version 2.3 list first. The second stage then builds
        ' the version 3.0 list from that intermediate only.
        convertList23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

        convertList30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(convertList23)

        Return (convertList30)

    End Function

    ''' <summary>
    ''' 機能:渡された一覧から有効なデータを移し変えます
    ''' 引数:移し変え元
    ''' 　　:移し変え先
    ''' 　　:開始位置
    ''' 戻値:移し変えた件数
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                   ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                   ByVal intStartIndex As Integer) As Integer
        Dim convertList23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Dim returnCount As Integer

        ' Every source entry is converted to version 2.3 before any selection happens. Which
        ' entries actually reach destList, and at which positions from intStartIndex on, is
        ' decided by the V23toV30 MoveCollection. The count it returns is passed back unchanged.
        convertList23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

        returnCount = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(convertList23, destList, intStartIndex)

        Return (returnCount)

    End Function

    ''' <summary>
    ''' 引数:移し変え元
    ''' 　　:移し変え先
    ''' 戻値:移し変え先
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                         ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo
        Dim convertList23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
        Dim returnDest As v3.DataObjectV30.Device.UserAuth.CUserInfo

        ' Nothing is given as the intermediate destination, so only dest reaches the final stage.
        convertList23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing)
        returnDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(convertList23, dest)

        Return (returnDest)

    End Function

    ''' <summary>
    ''' Same two-stage shape as ConvertItem, except dest is ByRef and is handed on ByRef. Whatever
    ''' the final stage assigns to it reaches the caller's variable.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        Dim value23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim value30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

        value23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        value30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(value23, dest)

        Return value30
    End Function

    ''' <summary>
    ''' Same two-stage pattern as ConvertAuthUserSetting, applied to the type counter parameter,
    ''' with dest passed on ByRef.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim value23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim value30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        value23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        value30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(value23, dest)

        Return value30
    End Function

    ''' <summary>
    ''' Same two-stage pattern again, for the size counter parameter, with dest passed on ByRef.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim value23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim value30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        value23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        value30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(value23, dest)

        Return value30
    End Function

End Class
End Namespace
