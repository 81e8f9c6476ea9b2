' Converts V2.3 user-authentication track data into the V3.0 types: track-info collections, single
' track items, and their track-setting, type-counter and size-counter parameters. Every method is
' a one-line pass-through to the same-named method of
' DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack, so its arguments, result and edge-case
' handling are exactly those of that class. The methods keep no state and need no particular call
' order.
Imports DRADEVIO.bt.psa.v2 
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V23toV30.UserAuth
    ''' <summary>
    ''' All members are Shared and the class has no fields, so it is used without creating an
    ''' instance.
    ''' </summary>
    Public Class CTrack
        ' 追加
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and handed on unchanged, so if the delegate replaces the collection
        ''' the caller's variable gets the new one. The Integer result is whatever the delegate
        ''' returns.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ' アイテム単位
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' dest is ByVal here, so a replacement made by the delegate does not reach the
            ' caller's variable; keep the returned reference.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ' パラメーター
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ' パラメーター
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ' パラメーター
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class 'CTrack
End Namespace 'DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30.UserAuth
