Option Strict Off
Option Explicit On
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV20.UserAuth
    ''' <summary>
    ''' V30-to-V20 user conversion runs in two stages. First V30 to V23 through this library's
    ''' V30toV23 CUser, then V23 to V20 through the V23 conversion library. Anything V23 cannot hold
    ''' is gone before the second stage.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Creates collection User from v30 to v20
        ''' </summary>
        ''' <param name="sourceList">List UserInfo's v30</param>
        ''' <returns>List UseInfo's v20</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection) As DataObject.Device.UserAuth.CUserInfoCollection
            Dim objTempV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The V23 collection is only an intermediate and is never returned.
            objTempV23 = UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(objTempV23)
        End Function
        ''' <summary>
        ''' Move Collection User from v30 to v20
        ''' </summary>
        ''' <param name="sourceList">List User's v30</param>
        ''' <param name="destList">List User'sv20</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim objTempV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The whole source list is converted first. destList and intStartIndex are used only
            ' in the V23-to-V20 stage, so the index applies to that stage's input.
            objTempV23 = UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(objTempV23, destList, intStartIndex)
        End Function

        'DataConvert
        ''' <summary>
        ''' Convert item by type author v30 to v20
        ''' </summary>
        ''' <param name="source">Item user for author type v30</param>
        ''' <param name="dest">Item user for author type v20</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo) As DataObject.Device.UserAuth.CUserInfo
            Dim objTempV23 As DataObjectV23.Device.UserAuth.CUserInfo
            ' Nothing is passed as the V23 destination, so the first stage supplies the
            ' intermediate. The caller's dest is used only in the second stage.
            objTempV23 = UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(objTempV23, dest)
        End Function


        ''' <summary>
        ''' Convert AuthUserSetting(Authentication user setting by type V30 to V20
        ''' </summary>
        ''' <param name="source">Item AuthUserSetting by type V30</param>
        ''' <param name="dest">Item AuthUserSetting by type V20</param>
        ''' <returns>Item AuthUserSetting by type V20</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim dataTemp As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim dataTempV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            ' Same two-stage pattern: a V23 intermediate with no caller-supplied destination, then
            ' the caller's ByRef dest is handed to the V23-to-V20 step.
            dataTempV23 = UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(dataTemp, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(dataTempV23, dest)

        End Function

        ''' <summary>
        ''' Convert TypeCounter from v30 to v20
        ''' </summary>
        ''' <param name="source">Item TypeCounter by type v30</param>
        ''' <param name="dest">Item TypeCounter by type v20</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim dataTemp As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = source
            Dim dataTempV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters here use the CUser counter methods of the first stage, not the CTrack
            ' ones.
            dataTempV23 = UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(dataTemp, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(dataTempV23, dest)

        End Function

        ''' <summary>
        ''' Convert SizeCounter from V30 to V20
        ''' </summary>
        ''' <param name="source">Item CSizeCounter type V30</param>
        ''' <param name="dest">Item CSizeCounter type V20</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim dataTemp As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = source
            Dim dataTempV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' The source is not checked here; a Nothing source goes straight to the first stage.
            dataTempV23 = UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(dataTemp, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(dataTempV23, dest)
        End Function

    End Class
End Namespace
