' Converts V2 user data (CUserInfo collections, single items, the authenticated-user setting and
' two counter parameters) into V4.1 data objects. Every method hands its arguments unchanged to
' the same-named method of DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser and returns what
' comes back. Nothing is stored between calls, so the methods do not depend on call order.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports V4DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V2DataObject = DRADEVIO.bt.psa.v2.DataObject


Namespace V20toV41.UserAuth
    ''' <summary>
    ''' CUser構造体変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser


        ''' <summary>
        ''' Creates a fresh V4.1 collection; how null or empty input is handled is decided by the
        ''' forwarded call.
        ''' </summary>
        Public Shared Function CreateCollection( _
             ByVal sourceList As V2DataObject.Device.UserAuth.CUserInfoCollection) _
             As CUserInfoCollection

            Dim v4Collection As CUserInfoCollection = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.CreateCollection(sourceList)
            Return v4Collection

        End Function

        ''' <summary>
        ''' destList is ByRef and forwarded directly, so a collection the callee assigns to it
        ''' replaces the caller's reference; intStartIndex goes through untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2DataObject.Device.UserAuth.CUserInfoCollection, _
                                       ByRef destList As V4DataObjectV41.Device.UserAuth.CUserInfoCollection, _
                                       ByVal intStartIndex As Integer) As Integer

            ' The Integer result is passed back unchanged.
            Dim intResult As Integer = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
            Return intResult

        End Function


        ''' <summary>
        ''' dest is ByVal here, so a replacement object created by the callee is visible to the
        ''' caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2DataObject.Device.UserAuth.CUserInfo, _
                                    ByVal dest As V4DataObjectV41.Device.UserAuth.CUserInfo) _
                                    As V4DataObjectV41.Device.UserAuth.CUserInfo

            Dim result As V4DataObjectV41.Device.UserAuth.CUserInfo = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertItem(source, dest)
            Return result

        End Function

        ''' <summary>
        ''' dest is ByRef: a rebinding made by the forwarded call also reaches the caller's
        ''' variable, not only the return value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V2DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByRef dest As V4DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting) As V4DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

            Dim result As V4DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
            Return result

        End Function

        ''' <summary>
        ''' Forwards the type counter with the same ByRef dest behaviour as ConvertAuthUserSetting.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V2DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As V4DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As V4DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            Dim result As V4DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
            Return result

        End Function

        ''' <summary>
        ''' Forwards the size counter with the same ByRef dest behaviour.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V2DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As V4DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As V4DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            Dim result As V4DataObjectV41.Device.UserAuth.Parameter.CSizeCounter = DataConvertV41.UnityToUnity.V20toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
            Return result

        End Function

    End Class

End Namespace
