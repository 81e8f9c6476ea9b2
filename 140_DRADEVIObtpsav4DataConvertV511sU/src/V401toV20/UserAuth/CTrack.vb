' Provides V401-to-V20 track conversion: building a collection, moving entries into existing
' slots, converting a single item, and converting the track setting and counters. Every method
' forwards its arguments unchanged to the CTrack class under
' DataConvertV401.UnityToUnity.V401toV20 and returns that result, so slot selection and edit flag
' handling happen there. The class holds no state.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V401toV20.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' 指定された V401.UserAuth を複製する。
        ''' </summary>
        ''' <param name="sourceList">複製元の UserInfoSetting オブジェクト</param>
        ''' <returns>複製した UserInfoSetting オブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DataObjectV20.Device.UserAuth.CTrackInfoCollection
            ' The whole collection is built by the delegate, and this method only returns it.
            Dim list As DataObjectV20.Device.UserAuth.CTrackInfoCollection = DataConvertV401.UnityToUnity.V401toV20.UserAuth.CTrack.CreateCollection(sourceList)

            Return list
        End Function

        ''' <summary>
        ''' 指定された UserInfoSetting を展開する。
        ''' </summary>
        ''' <param name="sourceList">複製元の UserInfoSetting オブジェクト</param>
        ''' <param name="destList">複製先の UserInfoSetting オブジェクト</param>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection _
         , ByRef destList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList stays ByRef through the call, so the delegate's changes to it, including
            ' replacing it, reach the caller. The returned count comes straight from the delegate.
            Return DataConvertV401.UnityToUnity.V401toV20.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' 指定された UserTrackSetting を複製する。
        ''' </summary>
        ''' <param name="source">複製元の UserInfoSetting オブジェクト</param>
        ''' <param name="dest">複製先の UserInfoSetting オブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo _
         , ByVal dest As DataObjectV20.Device.UserAuth.CTrackInfo) As DataObjectV20.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, so if the delegate assigns a new object to its dest parameter,
            ' that assignment stays inside this wrapper, and callers must use the returned object.
            Return DataConvertV401.UnityToUnity.V401toV20.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' トラック機能設定を複製する。
        ''' </summary>
        ''' <param name="source">複製元のトラック機能設定オブジェクト</param>
        ''' <param name="dest">複製先のトラック機能設定オブジェクト</param>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting _
         , ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a destination the delegate creates is also stored in the caller's
            ' variable. The same holds for both counter helpers below.
            Return DataConvertV401.UnityToUnity.V401toV20.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' 素子を複製する。
        ''' </summary>
        ''' <param name="source">複製元の素子に対するオブジェクト</param>
        ''' <param name="dest">複製先の素子に対するオブジェクト</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
         , ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter
            ' Returns the delegate's counter unchanged, with the V20 type reached through the
            ' DataObjectV20 alias.
            Return DataConvertV401.UnityToUnity.V401toV20.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' 素子を複製する。
        ''' </summary>
        ''' <param name="source">複製元の素子に対するオブジェクト</param>
        ''' <param name="dest">複製先の素子に対するオブジェクト</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
         , ByRef dest As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV401.UnityToUnity.V401toV20.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
