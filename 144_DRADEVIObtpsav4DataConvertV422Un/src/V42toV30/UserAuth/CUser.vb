' Converts V4.2 user information to V3.0 user-authentication data: user collections, single users,
' and the authenticated-user setting with its type and size counters. Each method passes its
' arguments straight to the same-named method of the V42toV30 UserAuth CUser converter under
' UnityToUnity and returns that result untouched. No state is kept between calls.
Imports System.Runtime.InteropServices

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V42toV30.UserAuth

    Public Class CUser

#Region "User"

        ''' <summary>
        ''' Produces the V3.0 collection for the whole source list in one call. Use MoveCollection
        ''' instead to fill a destination the caller already holds.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return CreateCollection
        End Function

        ''' <summary>
        ''' destList is passed ByRef, so a replacement made by the converter is seen by the caller.
        ''' intStartIndex and the Integer result pass through without change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
            Return MoveCollection
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike the setting and counter methods below. Only the returned
        ''' object reliably reflects a replaced destination.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.ConvertItem(source, dest)

            Return ConvertItem
        End Function

#End Region

#Region "System.ConvertAuthUserSetting "

        ''' <summary>
        ''' dest is ByRef, as in every converter in this region.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ConvertAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

            Return ConvertAuthUserSetting
        End Function

        ''' <summary>
        ''' Has the same parameter types as CTrack.ConvertTypeCounter but is routed to the CUser
        ''' converter. Pick the class that matches the setting being converted; the same holds for
        ''' ConvertSizeCounter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)

            Return ConvertTypeCounter
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

            Return ConvertSizeCounter
        End Function

#End Region

    End Class

End Namespace
