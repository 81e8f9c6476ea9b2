' Converts v2 track data of several kinds (collections, single items, settings and counters) into
' v3.0 objects by chaining two converters. The V20toV23 converter produces a v2.3 object, and the
' V23toV30 converter in the v4 DataConvertV61 library turns it into the result. Every method is a
' stateless shared function, so the calls need no particular order. The caller's dest or destList
' is given only to the second stage.
Namespace V20toV30.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Builds a v3.0 collection by first converting the whole source list into a v2.3
        ''' collection and then handing it to the V23toV30 CreateCollection.
        ''' </summary>
        Public Shared Function CreateCollection( _
                ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection _
            ) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            Dim lst2320 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            lst2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(lst2320)

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, this method works on the caller's destList instead of returning
        ''' a list. The Integer it returns comes straight from the V23toV30 MoveCollection.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer _
            ) As Integer

            Dim lst2320 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' The intermediate list is built with CreateCollection over the entire sourceList.
            ' intStartIndex is not applied here; it reaches only the second stage.
            lst2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(lst2320, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, so even if a later stage replaced the object, the caller's variable
        ''' would not change. Callers must take the returned object.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the v2.3 target, so the first stage is given no existing object
            ' to fill.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(obj2320, dest)

        End Function

        Public Shared Function ConvertTrackSetting( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) _
                    As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' objWrk is a throwaway Nothing for stage one. dest is forwarded exactly as received
            ' to the final stage, and the wrapper itself never assigns it.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objWrk)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(obj2320, dest)

        End Function

        Public Shared Function ConvertTypeCounter( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                    As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' These counters go through the CTrack converters at both stages, while the same-named
            ' methods in CUser use the CUser converters.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objWrk)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(obj2320, dest)

        End Function

        Public Shared Function ConvertSizeCounter( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                    As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim obj2320 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim objWrk As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objWrk)
            Return v4.DataConvertV61.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(obj2320, dest)

        End Function

    End Class
End Namespace
