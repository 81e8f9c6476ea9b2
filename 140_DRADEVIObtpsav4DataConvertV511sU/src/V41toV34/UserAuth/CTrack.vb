' Converts V41 user-track data to V34 form: whole track collections, single track entries, and the
' track setting, type counter and size counter parts. Each method forwards its arguments to the
' same-named method of DataConvertV41.UnityToUnity.V41toV34.UserAuth.CTrack, so mapping and null
' handling are decided there. CreateCollection yields its collection only as a return value.
' MoveCollection instead works on a caller-supplied destList plus a start index and returns an
' Integer.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V41toV34.UserAuth
Public Class CTrack

#Region "PSA-->ROM"

    '・コレクション系生成用
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV34.Device.UserAuth.CTrackInfoCollection
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    '・コレクション系変換用
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' destList is ByRef and intStartIndex is passed through untouched; the Integer result is
        ' the callee's value, returned unchanged.
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    '・アイテム系変換用
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, unlike the other converters in this class. A replacement made by the
        ' callee therefore reaches the caller only through the return value.
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV41.UnityToUnity.V41toV34.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function

#End Region

End Class
End Namespace
