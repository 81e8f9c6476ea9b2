' Converts v2.0 user-authentication track data to v3.0: track info items, their collections, track
' settings, and type and size counters. It chains the V20toV23 converter with the V23toV30
' converter of the same name. Each method builds a v2.3 intermediate from the v2.0 input, then
' passes it with the caller's destination to the second step and returns that step's result. The
' aliases name each type at three versions: _prevObj_ for v2.0, _prev23_ for v2.3 and _currObj_
' for v3.0.
Imports _prevObj_ParamTrackSetting_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
Imports _prev23_ParamTrackSetting_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
Imports _currObj_ParamTrackSetting_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

Imports _prevObj_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
Imports _prev23_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
Imports _currObj_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
Imports _prevObj_ParamTypeCounter_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
Imports _prev23_ParamTypeCounter_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
Imports _currObj_ParamTypeCounter_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
Imports _prevObj_ParamSizeCounter_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
Imports _prev23_ParamSizeCounter_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
Imports _currObj_ParamSizeCounter_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

Imports _currColec_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
Imports _prevColec_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
Imports _prev23Colec_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

Namespace V20toV30.UserAuth

Public Class CTrack

#Region "API For Collection"
    ''' <summary>
    ''' Builds a new v3.0 collection. The whole v2.0 collection is first turned into a v2.3
    ''' collection, so the second step sees every item.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As _prevColec_) As _currColec_

        'step1. convert prevObj to prev23 objecd
        Dim listObj_prev23 As _prev23Colec_ = Nothing
        listObj_prev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CTrack.CreateCollection(listObj_prev23)

    End Function
    ''' <summary>
    ''' Fills the caller's existing v3.0 destList rather than creating one. intStartIndex goes
    ''' unchanged to the V23toV30 MoveCollection, and that method's Integer result is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As _prevColec_ _
                                   , ByRef destList As _currColec_ _
                                   , ByVal intStartIndex As Integer _
                                   ) As Integer

        'step1. convert prevObj to prev23 objecd
        Dim listObj_prev23 As _prev23Colec_ = Nothing
        ' The intermediate is built with CreateCollection, not MoveCollection, because only the
        ' final step touches destList. The v2.3 collection is local and dropped after the call.
        listObj_prev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CTrack.MoveCollection(listObj_prev23, destList, intStartIndex)

    End Function
#End Region

    ''' <summary>
    ''' Unlike the other converters here, dest is ByVal. A new object that the second step assigns
    ''' to its own parameter therefore does not reach the caller, so use the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As _prevObj_ _
                             , ByVal dest As _currObj_ _
                             ) As _currObj_

        'step1. convert prevObj to prev23 objecd
        Dim objPrev23 As _prev23_ = Nothing
        objPrev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, objPrev23)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CTrack.ConvertItem(objPrev23, dest)

    End Function

    ''' <summary>
    ''' Converts a single track setting. The v2.3 setting is taken from the first converter's return
    ''' value before it is handed on with dest.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As _prevObj_ParamTrackSetting_ _
                                      , ByRef dest As _currObj_ParamTrackSetting_ _
                                      ) As _currObj_ParamTrackSetting_

        'step1. convert prevObj to prev23 objecd
        Dim objPrev23 As _prev23_ParamTrackSetting_ = Nothing
        objPrev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objPrev23)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CTrack.ConvertTrackSetting(objPrev23, dest)

    End Function

    ''' <summary>
    ''' Type counters follow the same two-step pattern, with a Nothing-initialised v2.3 local that
    ''' receives the first converter's result.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As _prevObj_ParamTypeCounter_ _
                                      , ByRef dest As _currObj_ParamTypeCounter_ _
                                      ) As _currObj_ParamTypeCounter_

        'step1. convert prevObj to prev23 objecd
        Dim objPrev23 As _prev23_ParamTypeCounter_ = Nothing
        objPrev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objPrev23)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CTrack.ConvertTypeCounter(objPrev23, dest)

    End Function

    ''' <summary>
    ''' Same order as the type counter: v2.0 to v2.3 first, then v2.3 with dest to v3.0.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As _prevObj_ParamSizeCounter_ _
                                               , ByRef dest As _currObj_ParamSizeCounter_ _
                                                ) As _currObj_ParamSizeCounter_

        'step1. convert prevObj to prev23 objecd
        Dim objPrev23 As _prev23_ParamSizeCounter_ = Nothing
        objPrev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objPrev23)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CTrack.ConvertSizeCounter(objPrev23, dest)

    End Function

End Class
End Namespace
