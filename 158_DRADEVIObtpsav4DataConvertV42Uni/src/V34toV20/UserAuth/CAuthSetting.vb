Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23

Namespace V34toV20.UserAuth
    ''' <summary>
    ''' Chains the V34-&gt;V30, V30-&gt;V23 and V23-&gt;V20 auth-setting converters. Each step is
    ''' named by its namespace because a bare CAuthSetting inside this class would mean this class
    ''' itself.
    ''' </summary>
    Public Class CAuthSetting

#Region "ConvertItem"
        ''' <summary>
        ''' convert item 
        ''' </summary>
        ''' <param name="source"> the source item </param>
        ''' <param name="dest"> the dest item </param>
        ''' <returns>the dest item</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As DataObjectV2.Device.UserAuth.CAuthSetting) _
        As DataObjectV2.Device.UserAuth.CAuthSetting
            ' Starts as Nothing, so the first step has no existing V30 object to fill. Only the
            ' value the step returns is carried forward.
            Dim objV30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim objV23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim objV20 As DataObjectV2.Device.UserAuth.CAuthSetting = Nothing
            '  convert from V34 -> V30 -> V23 -> V2
            objV30 = V34toV30.UserAuth.CAuthSetting.ConvertItem(source, objV30)
            objV23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(objV30, objV23)
            ' The caller's dest goes only to this last step, so the V30 and V23 objects never
            ' reach the caller.
            objV20 = V23toV20.UserAuth.CAuthSetting.ConvertItem(objV23, dest)
            Return objV20
        End Function
#End Region

#Region "ConvertList"
        '''<summary>
        '''convert active directory domain info from v34 to v20
        '''</summary>
        '''<param name="source"></param>
        '''<return></return>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' No V30 variable is kept; the V34->V30 result goes straight into the V30->V23 step.
            Dim objV23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim objV20 As DataObjectV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            '  convert from V34 -> V30 -> V23
            objV23 = V30toV23.UserAuth.CAuthSetting.ConvertList(V34toV30.UserAuth.CAuthSetting.ConvertList(source))
            objV20 = V23toV20.UserAuth.CAuthSetting.ConvertList(objV23)
            Return objV20
        End Function

#End Region
    End Class
End Namespace
