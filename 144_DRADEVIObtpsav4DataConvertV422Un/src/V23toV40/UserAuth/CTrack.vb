' Brings V23 CTrackInfo collections, single items, CTrackSetting and the type and size counters up
' to V40. Each one runs through the V23-to-V30 CTrack converter and then the V30-to-V40 one. Every
' method builds its own V30 intermediate, so no state is shared and the methods can be called in
' any order. CreateCollection produces a new V40 collection, while MoveCollection transfers into a
' collection the caller supplies, starting at a given index.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V23toV40.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' コレクション生成
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
            ' The whole V23 list is first converted into a V30 collection, and that intermediate
            ' is the only input to the V40 build.
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Dim DataTmp1 As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection = V30toV40.UserAuth.CTrack.CreateCollection(DataTmp0)
            ' The V40 collection from the second hop is returned directly.
            Return DataTmp1
        End Function

        ''' <summary>
        ''' 項目転送
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Even for a transfer, the first hop builds a complete V30 collection from every
            ' source entry. intStartIndex plays no part until the second hop.
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Dim res As Integer = V30toV40.UserAuth.CTrack.MoveCollection(DataTmp0, destList, intStartIndex)
            ' The integer from the V30-to-V40 transfer is passed back unchanged, and its meaning
            ' is set by that method.
            Return res
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(利用者アイテム)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CTrack.ConvertItem(DataTmp0, dest)
            ' Unlike the other converters here, dest is taken ByVal. The caller therefore sees the
            ' reassignment above only through this return value, not through the variable it
            ' passed in.
            Return dest
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(利用者)
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CTrack.ConvertTrackSetting(DataTmp0, dest)
            ' dest is ByRef, so after this call the caller's variable holds the same V40
            ' CTrackSetting that is returned.
            Return dest
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(種類制限)
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CTrack.ConvertTypeCounter(DataTmp0, dest)
            ' As with the settings conversion, the V23 counter gets Nothing as its destination on
            ' the first hop. The caller's dest goes only to the second hop and is updated through
            ' ByRef.
            Return dest
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(用紙制限)
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            'V23→V30
            Dim DataTmp0 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            'V30→V40
            dest = V30toV40.UserAuth.CTrack.ConvertSizeCounter(DataTmp0, dest)
            ' Size counters follow the same pattern, so the caller's variable and the return value
            ' end up referring to the same object.
            Return dest
        End Function


    End Class
End Namespace
