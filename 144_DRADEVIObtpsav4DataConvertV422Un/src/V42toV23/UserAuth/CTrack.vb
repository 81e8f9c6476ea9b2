' Converts V42 user track records, and their setting and counter parameters, to the V23 model.
' CreateCollection and the item and parameter converters forward to
' DataConvertV42.UnityToUnity.V42toV23.UserAuth.CTrack. MoveCollection, by contrast, iterates the
' source here and calls this class's ConvertItem for each element, appending the results to a
' collection the caller already holds. No fields are shared, so the calls may come in any order.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V42toV23.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim _Collection As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing

            _Collection = DataConvertV42.UnityToUnity.V42toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return _Collection
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim _intLength As Integer = -1

            '入力ガード
            If (sourceList Is Nothing) Then Return _intLength
            ' From here on the result is the source Count, whether or not anything is appended;
            ' only a Nothing source yields -1.
            _intLength = sourceList.Count

            If (intStartIndex < 0) Then Return _intLength
            ' To move anything, the start must lie between 0 and Count-1. With 3 items, a start of
            ' 0 appends three converted items, while a start of 3 or -1 appends none, and all
            ' three cases return 3.
            If (_intLength <= intStartIndex) Then Return _intLength

            '項目移動
            For _i As Integer = intStartIndex To _intLength - 1
                ' Items are appended after whatever destList already holds, in source order.
                ' destList is dereferenced without a check, so it must not be Nothing.
                destList.Add(ConvertItem(sourceList(_i), Nothing))
            Next

            Return _intLength
        End Function

        ''' <summary>
        ''' dest is ByVal, so unlike the ByRef parameter converters below, this function cannot
        ''' rebind the caller's variable. MoveCollection uses only its return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Return DataConvertV42.UnityToUnity.V42toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
