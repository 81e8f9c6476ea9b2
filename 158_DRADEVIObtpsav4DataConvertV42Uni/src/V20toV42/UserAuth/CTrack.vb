' Converts user-authentication track data from the v2 object model to the v4.2 model by chaining
' three existing converters: V20toV23, then V23toV30, then V30toV42. Every method follows the same
' path, so only the last step ever sees the caller's destination. For the single-object methods
' the first two steps get Nothing as their destination, and the intermediate objects come from
' those converters instead of from the caller. The class keeps no state. Its shared functions can
' be called in any order, and each result depends only on its arguments.
Namespace V20toV42.UserAuth
''' <summary>
''' Has only shared members and is used without an instance.
''' </summary>
Public Class CTrack

#Region "CreateHeadData"

    ''' <summary>
    ''' 変換元設定値から変換後のデータオブジェクトを生成
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection

        ' Runs the v2 list through V20toV23 and then V23toV30. Despite its name, resultV23 holds
        ' the v3.0 collection that the final step expects.
        Dim resultV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        ' Builds the v4.2 collection from the v3.0 intermediate and returns whatever that
        ' converter returns, including any empty or Nothing result.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.CreateCollection(resultV23)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="sourceList">変換元設定情報</param>
    ''' <param name="destList">変換後設定情報</param>
    ''' <param name="intStartIndex">コピー先の開始位置</param>
    ''' <returns>0:正常終了 1:エラー</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer _
                            ) As Integer

        ' The first two steps create a new intermediate collection rather than moving items, so
        ' sourceList is read and not written here.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        ' Only this final step writes into destList, starting at intStartIndex. Its 0/1 status
        ' code is returned to the caller unchanged, and because destList is ByRef, any
        ' reassignment made here reaches the caller.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.MoveCollection(resultV30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo

        ' Passes Nothing as the destination to both intermediate conversions, so the caller's dest
        ' is used only for the last v3.0 to v4.2 step.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        ' Because dest is ByVal in this method, a replacement object created by the callee does
        ' not reach the caller's variable. Callers must use the return value.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertItem(resultV30, dest)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

        ' The same two-step chain applies to the track setting, with Nothing as each intermediate
        ' destination.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

        ' The caller's ByRef dest is handed only to the V30toV42 step, and that step's result is
        ' returned as is.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertTrackSetting(resultV30, dest)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        ' Type counters go through the same V20toV23 and V23toV30 chain, each step building its
        ' own intermediate object.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

        ' The last step maps the v3.0 type counter onto dest and produces the returned v4.2
        ' object.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertTypeCounter(resultV30, dest)
    End Function

    ''' <summary>
    ''' 変換元設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters follow the identical chain, with no destination supplied to the
        ' intermediate steps.
        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

        ' The result comes from the V30toV42 size-counter converter, with the caller's dest as its
        ' target.
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CTrack.ConvertSizeCounter(resultV30, dest)
    End Function

#End Region
End Class
End Namespace
