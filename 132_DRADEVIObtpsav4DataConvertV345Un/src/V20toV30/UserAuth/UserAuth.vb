' Converts user-authentication data from the V20 form to the V30 form through a V23 intermediate.
' Each method first converts its input with a V20-to-V23 routine, then hands that result to the
' corresponding V23-to-V30 routine. CAuthSetting covers the authentication settings and the Active
' Directory domain list. CTrack covers track entries, their collections, the track setting and the
' type and size counters. Neither class holds state, so calls can be made in any order and one
' conversion does not affect another.
Imports DataObject20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DataObject20Auth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObject20Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DataObject03 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DataObject03Auth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObject03Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DataObject23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DataObject23Auth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObject23Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DataConverterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth

Namespace V20toV30.UserAuth

    ''' <summary>
    ''' 認証設定の情報を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

#Region "[ConvertItem]"
        ''' <summary>
        ''' Get AuthSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject20Auth.CAuthSetting, ByRef dest As DataObject03Auth.CAuthSetting) As DataObject03Auth.CAuthSetting
            ' Passing Nothing as the V23 destination keeps the caller's dest out of the first hop,
            ' so only the V30 step receives it.
            Dim source23 As DataObject23Auth.CAuthSetting = DataConverterV23.CAuthSetting.ConvertItem(source, Nothing)
            ' dest is forwarded ByRef, so a replacement made through a ByRef parameter of the V30
            ' routine reaches the caller's variable as well as the returned value.
            Dim work As DataObject03Auth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source23, dest)
            Return work
        End Function
#End Region

#Region "Active Directoryドメイン名情報一覧 CAuthSetting.ConvertList"
        ''' <summary>
        ''' Active Directoryドメイン名情報一覧をバージョン2からバージョン3の形式に変換する
        ''' </summary>
        ''' <param name="source">ドメイン情報一覧（バージョン2）</param>
        ''' <param name="dest">ドメイン情報一覧（バージョン3）</param>
        ''' <returns>ドメイン情報一覧（バージョン3）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObject20Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObject03Parameter.CActiveDirectoryDomainInfo) As DataObject03Parameter.CActiveDirectoryDomainInfo
            ' The domain list is converted as one object rather than entry by entry here, and
            ' again only the second hop sees the caller's dest.
            Dim source23 As DataObject23Parameter.CActiveDirectoryDomainInfo = DataConverterV23.CAuthSetting.ConvertList(source, Nothing)
            Dim work As DataObject03Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source23, dest)
            Return work
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Track Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "[CreateCollection]"
        ''' <summary>
        ''' Get Template CollectionList From AddressBook
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject20Auth.CTrackInfoCollection) As DataObject03Auth.CTrackInfoCollection
            ' A new V23 collection is built from the source before the V30 step, so the V20
            ' collection itself is never handed to the V30 converter.
            Dim source23 As DataObject23Auth.CTrackInfoCollection = DataConverterV23.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(source23)
        End Function
#End Region

#Region "[MoveCollection template]"
        ''' <summary>
        ''' Move All Template into BatchTransfer
        ''' </summary>
        ''' <param name="sourceList">Template CollectionList from AddressBook by Active Session</param>
        ''' <param name="destList">Template CollectionList from BatchTransfer by BatchTransfer Form</param>
        ''' <returns>Transfer Items Count</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
                            ByVal sourceList As DataObject20Auth.CTrackInfoCollection, _
                            ByRef destList As DataObject03Auth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer _
                        ) As Integer

            ' The first hop reuses CreateCollection because the only destination list is the V30
            ' one, so the whole source is converted before anything is moved.
            Dim source23 As DataObject23Auth.CTrackInfoCollection = DataConverterV23.CTrack.CreateCollection(sourceList)
            ' destList is forwarded ByRef together with intStartIndex. The returned count comes
            ' from the V23-to-V30 MoveCollection, and the V23 collection is not kept after this
            ' call.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(source23, destList, intStartIndex)

        End Function
#End Region

#Region "[ConvertItem track]"
        ''' <summary>
        ''' Convert Track Data to CDeviceTrack.trackinfo Object
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject20Auth.CTrackInfo, ByVal dest As DataObject03Auth.CTrackInfo) As DataObject03Auth.CTrackInfo
            ' Unlike the other conversions in this file, dest is taken ByVal here. If the V30 step
            ' replaces the object, the caller's variable keeps its old reference and only the
            ' return value carries the new one.
            Dim source23 As DataObject23Auth.CTrackInfo = DataConverterV23.CTrack.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source23, dest)
        End Function
#End Region

#Region "Trackの認証計数管理の設定 CTrack.ConvertTrackSetting"
        ''' <summary>
        ''' Trackの認証計数管理の設定をバージョン2からバージョン3の形式に変換する
        ''' </summary>
        ''' <param name="source">TrackのV2情報</param>
        ''' <param name="dest">TrackのV3情報</param>
        ''' <returns>TrackのV3情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObject20Parameter.CTrackSetting, ByRef dest As DataObject03Parameter.CTrackSetting) As DataObject03Parameter.CTrackSetting
            ' The track setting goes through the V23 form with no destination, then to the V30
            ' routine with the caller's ByRef dest.
            Dim source23 As DataObject23Parameter.CTrackSetting = DataConverterV23.CTrack.ConvertTrackSetting(source, Nothing)
            Dim work As DataObject03Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source23, dest)
            Return work
        End Function
#End Region

#Region "Typeカウンタのデータ CTrack.ConvertTypeCounter"
        ''' <summary>
        ''' Typeカウンタを、V2からV3形式に変換する。
        ''' </summary>
        ''' <param name="source">Typeカウンタ(V2)</param>
        ''' <param name="dest">Typeカウンタ(V3)</param>
        ''' <returns>Typeカウンタ（V3）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObject20Parameter.CTypeCounter, ByRef dest As DataObject03Parameter.CTypeCounter) As DataObject03Parameter.CTypeCounter
            ' The type counter follows the same two hops; work only holds the V30 result before it
            ' is returned.
            Dim source23 As DataObject23Parameter.CTypeCounter = DataConverterV23.CTrack.ConvertTypeCounter(source, Nothing)
            Dim work As DataObject03Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source23, dest)
            Return work
        End Function
#End Region

#Region "[ConvertSizeCounter]"
        ''' <summary>
        ''' Convert Size Counter
        ''' </summary>
        ''' <param name="source">ToConvert Object</param>
        ''' <param name="dest">ConvertItem Object</param>
        ''' <returns>compleate Object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObject20Parameter.CSizeCounter, ByRef dest As DataObject03Parameter.CSizeCounter) As DataObject03Parameter.CSizeCounter
            ' The size counter conversion returns the V30 result directly, and the caller's ByRef
            ' dest is passed only to the second step.
            Dim source23 As DataObject23Parameter.CSizeCounter = DataConverterV23.CTrack.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source23, dest)
        End Function
#End Region

    End Class

End Namespace
