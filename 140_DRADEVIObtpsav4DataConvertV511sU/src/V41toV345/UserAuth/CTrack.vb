Namespace V41toV345.UserAuth

    ''' <summary>
    ''' Trackデータ情報(自由利用者・ユーザー定義情報）をConvertするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' CTrackInfoCollection変換
        ''' </summary>
        ''' <param name="sourceList">変換対象インスタンス</param>
        ''' <returns>変換されたCTrackInfoCollectionクラス、もしくは、NULL</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV345.Device.UserAuth.CTrackInfoCollection
            ' Forwards to the V41toV345 CTrack in DataConvertV41. No check is made here, so a
            ' Nothing or empty collection is handled by that library.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CTrackInfoCollection情報の移し変え
        ''' </summary>
        ''' <param name="sourceList">移し変え元インスタンス</param>
        ''' <param name="destList">移し変え先インスタンス</param>
        ''' <param name="intStartIndex">インデックス調整値</param>
        ''' <returns>移し変え終了時のインデックスを返す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef. The end index comes back from the library, and this wrapper does
            ' not adjust intStartIndex or the result.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Trackデータ情報を作成する
        ''' </summary>
        ''' <param name="source">Convert元インスタンス</param>
        ''' <param name="dest">Convert先インスタンス</param>
        ''' <returns>ConvertされたTrackデータ情報クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV345.Device.UserAuth.CTrackInfo) As DataObjectV345.Device.UserAuth.CTrackInfo

            ' Unlike most converters here, dest is ByVal. The caller's variable is never replaced,
            ' so read the result from the return value.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' TrackSetting の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="source">入力 TrackSetting の情報</param>
        ''' <param name="dest">All(V3.4.5)</param>
        ''' <returns>変換後 CTrackSetting 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
            ' TrackSetting conversion. dest stays ByRef, so an instance the library assigns to it
            ' reaches the caller.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function
        ''' <summary>
        ''' TypeCounter の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="source">入力 TypeCounter の情報</param>
        ''' <param name="dest">All(V3.4.5)</param>
        ''' <returns>変換後 CTypeCounter 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            ' Takes the UserAuth.Parameter CTypeCounter. CUser has an overload with the same types
            ' that goes to CUser in the library instead.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function
        ''' <summary>
        ''' SizeCounter の V4.1.0.0（日本） to V3.4.5(海外)変換を行う
        ''' </summary>
        ''' <param name="source">入力 SizeCounter の情報</param>
        ''' <param name="dest">All(V3.4.5)</param>
        ''' <returns>変換後 CSizeCounter 情報インスタンス</returns>
        '''<remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            ' Same as ConvertTypeCounter but for the size counter. Choose CTrack or CUser by which
            ' library class should do the mapping.
            Return DataConvertV41.UnityToUnity.V41toV345.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function


    End Class
End Namespace
