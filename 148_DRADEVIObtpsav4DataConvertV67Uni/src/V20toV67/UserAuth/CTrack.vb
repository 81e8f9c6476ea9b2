' Converts usage-tracking data from V20 to V67: track info items and collections, track settings,
' and type and size counters. Every method routes its input through the V20-to-V23 converter, then
' the V23-to-V30 converter, then the V30-to-V67 converter, since each accepts only the previous
' version's type. The class holds no state, and where a method takes the caller's V67 destination,
' only the final step is given it.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V31 = DRADEVIO.bt.psa.v4.DataObjectV31.Device.UserAuth
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports ConvV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports ConvV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports ConvV67 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity
Namespace V20toV67.UserAuth
    Public Class CTrack


        ''' <summary>
        ''' リストの作成用
        ''' </summary>
        ''' <param name="sourceList">データリスト</param>
        ''' <returns>作成したデータリスト</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As V20.CTrackInfoCollection) As V67.CTrackInfoCollection

            ' The whole V20 list is turned into a V30 collection first, inner call before outer.
            ' The V30-to-V67 CreateCollection then builds the returned V67 collection from it.
            Dim destList = ConvV30.V23toV30.UserAuth.CTrack.CreateCollection(ConvV23.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            Return ConvV67.V30toV67.UserAuth.CTrack.CreateCollection(destList)

        End Function

        ''' <summary>
        ''' リストの作成用
        ''' </summary>
        ''' <param name="sourceList">データリスト</param>
        ''' <returns>作成したデータリスト</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V20.CTrackInfoCollection,
                   ByRef destList As V67.CTrackInfoCollection,
                   ByVal intStartIndex As Integer) As Integer
            ' As in CreateCollection, the full list is brought to V30 before destList is involved.
            ' The V30-to-V67 MoveCollection then works on destList from intStartIndex, and its
            ' Integer result is returned unchanged.
            Dim _30Collection = ConvV30.V23toV30.UserAuth.CTrack.CreateCollection(ConvV23.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))


            Return ConvV67.V30toV67.UserAuth.CTrack.MoveCollection(_30Collection, destList, intStartIndex)

        End Function


        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V20.CTrackInfo,
                 ByVal dest As V67.CTrackInfo) As V67.CTrackInfo


            ' No existing object is supplied to either intermediate step; the V30 result of the
            ' nested calls feeds the final step.
            Dim sourcev30 = ConvV30.V23toV30.UserAuth.CTrack.ConvertItem(ConvV23.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' Here dest is a ByVal parameter, unlike in the other methods, so the object the final
            ' step produces reaches the caller only through the return value and never by
            ' replacing the caller's variable.
            Dim destv67 = ConvV67.V30toV67.UserAuth.CTrack.ConvertItem(sourcev30, dest)


            Return destv67

        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As V20.Parameter.CTrackSetting,
                         ByRef dest As V67.Parameter.CTrackSetting) As V67.Parameter.CTrackSetting
            Dim sourcev23 As V23.Parameter.CTrackSetting = Nothing
            Dim destv30 As V30.Parameter.CTrackSetting = Nothing


            ' Track settings take the same three-step route, with sourcev23 and destv30 holding
            ' the intermediate results between steps.
            sourcev23 = ConvV23.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, sourcev23)
            destv30 = ConvV30.V23toV30.UserAuth.CTrack.ConvertTrackSetting(sourcev23, destv30)

            Return ConvV67.V30toV67.UserAuth.CTrack.ConvertTrackSetting(destv30, dest)
        End Function
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V20.Parameter.CTypeCounter,
                         ByRef dest As V67.Parameter.CTypeCounter) As V67.Parameter.CTypeCounter
            Dim sourcev23 As V23.Parameter.CTypeCounter = Nothing
            Dim destv30 As V30.Parameter.CTypeCounter = Nothing


            ' Type counters follow the identical chain, and only the last step sees the caller's
            ' dest.
            sourcev23 = ConvV23.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, sourcev23)
            destv30 = ConvV30.V23toV30.UserAuth.CTrack.ConvertTypeCounter(sourcev23, destv30)

            Return ConvV67.V30toV67.UserAuth.CTrack.ConvertTypeCounter(destv30, dest)
        End Function
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V20.Parameter.CSizeCounter,
                         ByRef dest As V67.Parameter.CSizeCounter) As V67.Parameter.CSizeCounter
            Dim sourcev23 As V23.Parameter.CSizeCounter = Nothing
            Dim destv30 As V30.Parameter.CSizeCounter = Nothing


            sourcev23 = ConvV23.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, sourcev23)
            destv30 = ConvV30.V23toV30.UserAuth.CTrack.ConvertSizeCounter(sourcev23, destv30)

            Return ConvV67.V30toV67.UserAuth.CTrack.ConvertSizeCounter(destv30, dest)
        End Function

    End Class
End Namespace
