' Exposes the track-info conversions of the v3 UnityToUnity.V30toV23 converter under this
' package's own namespace. Each method hands its arguments, unchanged and in the same order, to
' the method of the same name there and returns that method's result. Handling of Nothing, empty
' lists and start indexes is therefore decided by that converter. All results are DataObjectV23
' types.
Imports DRADEVIO.bt.psa.v2

Namespace V30toV23.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' No collection is built here; the v2 collection returned is the one the v3
            ' CreateCollection produced.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef on this wrapper, so a replacement made by the v3 MoveCollection
            ' reaches the caller when that method also takes it ByRef. The Integer returned is
            ' that method's own.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo _
                                           ) As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike in the setting and counter methods, so this call can
            ' never swap the caller's variable; read the result from the return value.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' source and the ByRef dest go straight to the v3 ConvertTrackSetting.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters use the same ByRef pass-through as ConvertTrackSetting.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters are converted only by the v3 method; nothing is adjusted here.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)


        End Function
    End Class
End Namespace
