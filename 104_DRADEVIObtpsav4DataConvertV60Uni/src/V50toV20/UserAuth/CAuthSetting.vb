' Converts user-authentication settings from the V50 data model down to the V20 model. It does not
' map fields itself: every conversion is a chain of three existing converters, V50 to V30, then
' V30 to V23, then V23 to V20. Each intermediate hop is given Nothing as its destination. Only the
' final V23-to-V20 call receives the caller's object. The class holds no state, so its two methods
' can be called independently and in any order.
Imports System
Imports System.Collections.Generic

Imports System.Runtime.Remoting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports dto201UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports dto224Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports dto322Parameter = DRADEVIO.bt.psa.v2.DataObjectV322.Device.UserAuth.Parameter

Namespace V50toV20.UserAuth

    ''' <summary>
    '''     CAuthSetting
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        '''     ConvertItem
        ''' </summary>
        ''' <param name="source">[IN]resource</param>
        ''' <param name="dest">[OUT]Converted Item</param>
        ''' <param name="IsNeedTrack">[IN]IsNeedTrack</param>
        ''' <returns>Converted Item</returns>
        ''' <remarks>Convert resource to destination item.</remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                        ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting

            Dim paramV50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting = source
            ' The tracking flag is forwarded only to the V50-to-V30 hop. The V30-to-V23 and
            ' V23-to-V20 calls in this chain are not given it.
            Dim paramV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(paramV50, Nothing, IsNeedTrack)
            Dim paramV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(paramV30, Nothing)

            ' The caller's dest is handed straight to the last hop. Because dest is ByRef, any
            ' object that hop assigns to it reaches the caller along with the returned value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(paramV23, dest)
        End Function

        ''' <summary>
        '''     ConvertList
        ''' </summary>
        ''' <param name="source">[IN]source List</param>
        ''' <returns>Converted List</returns>
        ''' <remarks>Convert Source List to Expected List</remarks>
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                     As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            ' The nested calls run from the inside out: first V50 to V30, then V30 to V23. No
            ' destination object takes part in either hop.
            Dim convertedList23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV60.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source))

            ' The V23 domain info is finished by the V23-to-V20 list converter, and its result is
            ' returned unchanged.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(convertedList23)
        End Function

    End Class
End Namespace
