' Forwards v2.3-to-v3.0 conversion of tracking data to the same-named v3 library class: the
' tracking info collection, a single tracking info item, the tracking setting, and its type and
' size counters. Each method is a one-line pass-through with no state, and each returns exactly
' what the v3 converter returns.
Namespace V23toV30.UserAuth

    Public Class CTrack

#Region "Collection"
        ''' <summary>
        ''' Returns a v3.0 collection built from sourceList, with no destination supplied.
        ''' MoveCollection is the variant that writes into a caller-held list.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef, so the v3 converter may fill or replace the caller's list.
        ''' intStartIndex and the Integer result pass through untouched, with their meaning set by
        ''' the v3 converter.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                    ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                    ByVal intStartIndex As Integer) As Integer
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

#End Region

#Region "TrackSetting"
        ''' <summary>
        ''' CTrackSettingの設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting( _
              ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) _
               As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
            source, dest)

        End Function

#End Region

#Region "User"

#Region "Item"
        ''' <summary>
        ''' CTrackInfoの設定
        ''' </summary>
        ''' <param name="source">Ver2.3</param>
        ''' <param name="dest">Ver3.0</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Here dest is taken ByVal, unlike the other converters. If the v3 converter assigns a
            ' new object to its parameter, the caller's variable keeps the old reference, so
            ' callers should use the returned value.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CTypeCounterの設定
        ''' </summary>
        ''' <param name="source">Ver2.3</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' CUser has methods with the same signature. These forward to the v3 CTrack class
            ' rather than the v3 CUser class.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' CSizeCounterの設定
        ''' </summary>
        ''' <param name="source">Ver2.3</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function

#End Region

#End Region

    End Class
End Namespace
