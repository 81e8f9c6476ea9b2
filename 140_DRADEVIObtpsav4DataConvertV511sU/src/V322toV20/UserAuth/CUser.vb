Option Strict On
Option Explicit On
Option Infer Off

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV2 = DRADEVIO.bt.psa.v2.DataObject


Namespace V322toV20.UserAuth

    ''' <summary>
    '''         Class for converting CUser data
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' Convert data collection to other version
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>None</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As POLV4.Device.UserAuth.CUserInfoCollection) _
                                                As POLV2.Device.UserAuth.CUserInfoCollection
            ' In this file POLV2 is bt.psa.v2.DataObject, not DataObjectV23. The V20 types
            ' therefore differ from the same-named types used by the V23 converters. Every member
            ' forwards to the V322toV20 UserAuth CUser in DataConvertV322.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Move collection data to exist collection object
        ''' </summary>
        ''' <param name="sourceList">source collection object</param>
        ''' <param name="destList">target collection object</param>
        ''' <param name="intStartIndex">start index in target collection for editing</param>
        ''' <returns>Convert status. 0 = Success, else = Error</returns>
        ''' <remarks>None</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As POLV4.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As POLV2.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) _
                                              As Integer
            ' intStartIndex is not range-checked here. A non-zero status is returned rather than
            ' thrown, so callers must test it.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert a CUserInfo variable from one to other
        ''' </summary>
        ''' <param name="source">source CUserInfo object</param>
        ''' <param name="dest">target CUserInfo object</param>
        ''' <returns></returns>
        ''' <remarks>None</remarks>
        Public Shared Function ConvertItem(ByVal source As POLV4.Device.UserAuth.CUserInfo, _
                                           ByVal dest As POLV2.Device.UserAuth.CUserInfo) _
                                                As POLV2.Device.UserAuth.CUserInfo
            ' dest is ByVal, so this call cannot replace the caller's variable. Take the converted
            ' user from the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert user settings
        ''' </summary>
        ''' <param name="source">[IN] user settings in V322</param>
        ''' <param name="dest">[IN/OUT] User settings in V20</param>
        ''' <returns>User settings in V20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As POLV4.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As POLV2.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                    As POLV2.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is forwarded as given. Use the returned V20 setting as the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert counter between V322 and V20
        ''' </summary>
        ''' <param name="source">Counter setting in v322</param>
        ''' <param name="dest">Counter setting in v20</param>
        ''' <returns>Counter setting in v20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As POLV4.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As POLV2.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As POLV2.Device.UserAuth.Parameter.CTypeCounter
            ' This forwards to the V20 counter converter. The V23 CUser and CTrack have their own,
            ' separate converters.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' Convert size counter between V322 and V20
        ''' </summary>
        ''' <param name="source">Size counter in v322</param>
        ''' <param name="dest">Size counter in v20</param>
        ''' <returns>Size counter in v20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As POLV4.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As POLV2.Device.UserAuth.Parameter.CSizeCounter) _
                                                   As POLV2.Device.UserAuth.Parameter.CSizeCounter
            ' This forwards to the V20 size-counter converter in DataConvertV322 and adds no
            ' checks.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
