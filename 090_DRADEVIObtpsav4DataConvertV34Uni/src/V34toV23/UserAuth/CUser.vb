' Converts user information, authentication user settings and type and size counters from V34 to
' V23 in two stages, first to V30 and then from V30 to V23. No field is mapped in this class.
' Every method builds the V30 intermediate with the matching V34-to-V30 CUser method, passing
' Nothing or no destination, and gives it to the V30-to-V23 method of the same name. That second
' stage alone receives the caller's destination and decides the return value. MoveCollection
' builds its intermediate with CreateCollection rather than a move.
Imports System

Namespace V34toV23.UserAuth
''' ======================================================================
''' <summary>
''' Class Convert and Transfer data of CUser
''' </summary>
''' ======================================================================
Public Class CUser

#Region "Function Tranfer"
    ''' ======================================================================
    ''' <summary>
    ''' Transfer data from source to dest
    ''' </summary>
    ''' <param name="sourceList">source data</param>
    ''' ======================================================================
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        ' The whole V34 user collection becomes a new V30 collection first, and that collection is
        ' the only input to the V23 stage.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(_Temp)
    End Function

    ''' <summary>
    ''' The start index and the integer result are defined by the V30-to-V23 MoveCollection. Nothing
    ''' here checks the index against destList.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' A fresh V30 collection is built from every source item. Only the second stage uses
        ' intStartIndex to place items into the V23 destination.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(_Temp, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Here dest is ByVal, unlike the ByRef destinations of the setting and counter methods. A
    ''' replacement object from the second stage reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
        ' Passing Nothing keeps each call's V30 user independent of the caller's destination.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(_Temp, dest)
    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        ' The V30 intermediate for user settings comes from the CUser converter. The caller's
        ' ByRef dest is forwarded only to the V30-to-V23 step.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(_Temp, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        ' Type counters here go through the CUser converters rather than the CTrack ones, so the
        ' same counter types can be mapped differently depending on which class is called.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(_Temp, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters take the same two-stage path through the CUser converters, with the
        ' caller's dest used only at the end.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(_Temp, dest)
    End Function
#End Region

End Class
End Namespace
