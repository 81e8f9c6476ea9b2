' Converts user-authentication settings from the V34 data objects down to the V20 objects by
' chaining three converters: V34 to V30, V30 to V23, then V23 to V20. The class has no fields.
' Each method only threads the object returned by one hop into the next, so the result depends
' wholly on those converters.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity

Namespace V34toV20.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' UnityíUnity CAuthSetting
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        ' The V30 and V23 intermediates start as Nothing, so those hops receive no existing
        ' target. Only the caller's dest reaches the last hop.
        destV30 = DataConvert.V34toV30.UserAuth.CAuthSetting.ConvertItem(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        destV23 = DataConvert.V30toV23.UserAuth.CAuthSetting.ConvertItem(destV30, destV23)
        'Unity To Unity:V23toV20
        Dim destV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(destV23, dest)
        ' The value returned by the V23toV20 step is the result. Callers should use it rather than
        ' assume dest was filled in place.
        Return destV20
    End Function

    ''' <summary>
    ''' trļplaceCAuthSettingìoHõ¬·
    ''' </summary>
    ''' <param name="source">CAuthSettingoH</param>
    ''' <returns>CAuthSettingoH</returns>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        'Unity To Interface:V34toV30
        Dim objTempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV41.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertList(source)
        'Interface To Unity:V30toV23
        Dim objTempV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            DataConvertV41.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(objTempV30)
        'Unity To Unity:V23toV20
        Dim desttV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(objTempV23)
        ' ConvertList passes no target at any hop, so each step returns its own converted domain
        ' info.
        Return desttV20
    End Function
End Class
End Namespace
