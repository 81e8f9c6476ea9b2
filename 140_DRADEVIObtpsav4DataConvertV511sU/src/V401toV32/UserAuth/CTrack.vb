' Converts usage-tracking data for user authentication from V401 to V32 objects: track-info
' collections, single track entries, track settings, and type and size counters. Each method
' forwards unchanged to the same-named method of
' DataConvertV401.UnityToUnity.V401toV32.UserAuth.CTrack, which decides what happens on Nothing or
' out-of-range input. CreateCollection takes only the source and returns a collection.
' MoveCollection works on a destination the caller supplies, starting from an index, and returns
' an Integer.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV32.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            ' Only the source is passed, so the returned V32 collection is produced by the
            ' delegated method rather than supplied by the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' CInt on an Integer leaves intStartIndex unchanged. destList is ByRef, so the caller
            ' sees any collection the delegated method assigns through a ByRef parameter. The
            ' Integer result is passed back as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, CInt(intStartIndex))
        End Function

        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo, _
        ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike the ByRef dest of the other converters in this class. A
            ' new object made by the delegated method therefore reaches the caller only through
            ' the return value, though changes made to the passed object itself stay visible.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CTrack.ConvertItem(source, dest)
        End Function
        '---------------------------------------------------------------------------
        '   概要    :   CTrackSettingクラスを変換
        '---------------------------------------------------------------------------
        Overloads Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            ' This is declared without an access modifier, so it is Public like the other members.
            ' dest is ByRef, as in the counter converters below.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   CTypeCounterクラスを変換
        '   引数    :   source - DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
        '   戻り    :   DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        '---------------------------------------------------------------------------
        Overloads Shared Function ConvertTypeCounter( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' Converts the type counter; the delegated method's return value is passed back
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CTrack.ConvertTypeCounter(source, _
            dest)
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   CSizeCounterクラスを変換
        '   引数    :   source - DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
        '   戻り    :   DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        '---------------------------------------------------------------------------
        Overloads Shared Function ConvertSizeCounter( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' Converts the size counter, with the same ByRef handling of dest as the type counter.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.UserAuth.CTrack.ConvertSizeCounter(source, _
            dest)
        End Function

    End Class

End Namespace
