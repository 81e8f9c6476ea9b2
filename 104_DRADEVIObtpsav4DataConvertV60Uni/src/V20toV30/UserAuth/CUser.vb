' Converts v2.0 user-authentication user data to v3.0: user info items, their collections,
' per-user auth settings, and type and size counters. It runs the V20toV23 converter and then the
' V23toV30 converter of the same name. Each method keeps a v2.3 intermediate only between the two
' calls and returns what the second call returns. The _ParamTrackSetting_ aliases in this file
' name the CAuthUserSetting types at v2.0, v2.3 and v3.0.
Imports _prevObj_ParamTrackSetting_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
Imports _prev23_ParamTrackSetting_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
Imports _currObj_ParamTrackSetting_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

Imports _prevObj_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
Imports _prev23_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
Imports _currObj_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
Imports _prevObj_ParamTypeCounter_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
Imports _prev23_ParamTypeCounter_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
Imports _currObj_ParamTypeCounter_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
Imports _prevObj_ParamSizeCounter_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
Imports _prev23_ParamSizeCounter_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
Imports _currObj_ParamSizeCounter_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

Imports _currColec_ = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
Imports _prevColec_ = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
Imports _prev23Colec_ = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection


Namespace V20toV30.UserAuth

Public Class CUser

#Region "API For Collection"
    ''' <summary>
    ''' Creates a fresh v3.0 user collection. The complete v2.0 collection becomes a v2.3 collection
    ''' before the second step runs.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As _prevColec_) As _currColec_

        'step1. convert prevObj to prev23 objecd
        Dim listObj_prev23 As _prev23Colec_ = Nothing
        listObj_prev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CUser.CreateCollection(listObj_prev23)

    End Function
    ''' <summary>
    ''' Writes into the caller's existing destList. intStartIndex goes to the V23toV30
    ''' MoveCollection as given, and its Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As _prevColec_ _
                                   , ByRef destList As _currColec_ _
                                   , ByVal intStartIndex As Integer _
                                   ) As Integer

        'step1. convert prevObj to prev23 objecd
        Dim listObj_prev23 As _prev23Colec_ = Nothing
        ' Only the second step uses destList, so the intermediate is built with CreateCollection
        ' as a local v2.3 collection.
        listObj_prev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CUser.MoveCollection(listObj_prev23, destList, intStartIndex)

    End Function
#End Region

    ''' <summary>
    ''' dest is ByVal here, unlike the ByRef destinations of the other item converters. The caller
    ''' therefore sees a replaced destination only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As _prevObj_ _
                             , ByVal dest As _currObj_ _
                             ) As _currObj_

        'step1. convert prevObj to prev23 objecd
        Dim objPrev23 As _prev23_ = Nothing
        ' The first step's return value, not the Nothing local passed in, carries the v2.3 user
        ' info forward.
        objPrev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, objPrev23)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CUser.ConvertItem(objPrev23, dest)

    End Function

    ''' <summary>
    ''' Converts one CAuthUserSetting, reached through the _ParamTrackSetting_ aliases. dest is
    ''' ByRef and is forwarded as is to the second step.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As _prevObj_ParamTrackSetting_ _
                                      , ByRef dest As _currObj_ParamTrackSetting_ _
                                      ) As _currObj_ParamTrackSetting_

        'step1. convert prevObj to prev23 objecd
        Dim objPrev23 As _prev23_ParamTrackSetting_ = Nothing
        objPrev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, objPrev23)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objPrev23, dest)

    End Function

    ''' <summary>
    ''' Type counters go through the same two hops: v2.0 to v2.3, then v2.3 with dest to v3.0.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As _prevObj_ParamTypeCounter_ _
                                      , ByRef dest As _currObj_ParamTypeCounter_ _
                                      ) As _currObj_ParamTypeCounter_

        'step1. convert prevObj to prev23 objecd
        Dim objPrev23 As _prev23_ParamTypeCounter_ = Nothing
        objPrev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, objPrev23)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CUser.ConvertTypeCounter(objPrev23, dest)

    End Function

    ''' <summary>
    ''' Size counters follow the same order, and the v2.3 local exists only between the two calls.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As _prevObj_ParamSizeCounter_ _
                                               , ByRef dest As _currObj_ParamSizeCounter_ _
                                                ) As _currObj_ParamSizeCounter_

        'step1. convert prevObj to prev23 objecd
        Dim objPrev23 As _prev23_ParamSizeCounter_ = Nothing
        objPrev23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, objPrev23)

        'step2. convert prev23 to currObj object
        Return V23toV30.UserAuth.CUser.ConvertSizeCounter(objPrev23, dest)

    End Function
End Class
End Namespace
