Option Strict On
Option Explicit On
Option Infer Off
Imports System.Xml.Serialization

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV2 = DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V322toV23.UserAuth

    ''' <summary>
    '''         Class for converting CUser data
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' Confirm there is existing collection object or not.
        '''   If not, create new one then return its
        ''' Convert data collection to other version
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>None</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As POLV4.Device.UserAuth.CUserInfoCollection) _
                                                As POLV2.Device.UserAuth.CUserInfoCollection
            ' Every member of this class forwards unchanged to the same-named member of the
            ' DataConvertV322 V322toV23 UserAuth CUser. The returned collection is the only output
            ' of this call.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CUser.CreateCollection(sourceList)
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
            ' intStartIndex is passed on without a range check. A non-zero status is returned, not
            ' thrown, so callers must check it before using destList.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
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
            ' dest is ByVal, so the caller's variable is never replaced by this call. The
            ' converted user is the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CUser.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' Convert user settings
        ''' </summary>
        ''' <param name="source">[IN] user settings in V322</param>
        ''' <param name="dest">[IN/OUT] User settings in V23</param>
        ''' <returns>User settings in V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As POLV4.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As POLV2.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                    As POLV2.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is forwarded unchanged. Read the converted setting from the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function


        ''' <summary>
        ''' Convert counter between V322 and V23
        ''' </summary>
        ''' <param name="source">Counter setting in v322</param>
        ''' <param name="dest">Counter setting in v23</param>
        ''' <returns>Counter setting in v23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As POLV4.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As POLV2.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As POLV2.Device.UserAuth.Parameter.CTypeCounter
            ' CTrack has a method with the same signature. This one forwards to CUser's converter
            ' in DataConvertV322, not to CTrack's.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function


        ''' <summary>
        ''' Convert size counter between V322 and V23
        ''' </summary>
        ''' <param name="source">Size counter in v322</param>
        ''' <param name="dest">Size counter in v23</param>
        ''' <returns>Size counter in v23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As POLV4.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As POLV2.Device.UserAuth.Parameter.CSizeCounter) _
                                                   As POLV2.Device.UserAuth.Parameter.CSizeCounter
            ' This forwards to CUser's size-counter converter in DataConvertV322, not to CTrack's.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
