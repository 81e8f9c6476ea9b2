Option Strict Off
Option Explicit On
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.UserAuth
    ''' <summary>
    ''' V30-to-V23 front for user entries and their counters. The V30-to-V20 CUser builds on these
    ''' methods, so any change here also alters V20 output.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Convert collection CUserInfo from V30 to V23
        ''' </summary>
        ''' <param name="sourceList">List CUserInfo's V30</param>
        ''' <returns>List of CUserInfo's V23</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection) As DataObjectV23.Device.UserAuth.CUserInfoCollection
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' Move collection CUserInfo from V30 to V23
        ''' </summary>
        ''' <param name="sourceList">List CUserInfo's V30</param>
        ''' <param name="destList">List of CUserInfo's V23</param>
        ''' <param name="intStartIndex">Start index</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so the library may swap in a new collection for the caller.
            ' intStartIndex is not checked here.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        'DataConvert
        ''' <summary>
        ''' Convert item CUserInfo from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CUserInfo type V30</param>
        ''' <param name="dest">Item CUserInfo type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV23.Device.UserAuth.CUserInfo) As DataObjectV23.Device.UserAuth.CUserInfo
            ' dest is ByVal here, unlike the setting and counter methods, so a replacement made by
            ' the library never reaches the caller; use the return value. The V30-to-V20 path
            ' calls this with dest set to Nothing.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Convert AuthUserSetting(Authentication user setting) from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CAuthUserSetting type V30</param>
        ''' <param name="dest">Item CAuthUserSetting type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' The V30-to-V20 path calls this, and both counter methods, with dest set to Nothing,
            ' so a missing destination has to stay accepted.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' Convert TypeCounte from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CTypeCounter type V30</param>
        ''' <param name="dest">Item CTypeCounter type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function
        ''' <summary>
        ''' Convert SizeCounter from V30 to V23
        ''' </summary>
        ''' <param name="source">Item CSizeCounter type V30</param>
        ''' <param name="dest">Item CSizeCounter type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
