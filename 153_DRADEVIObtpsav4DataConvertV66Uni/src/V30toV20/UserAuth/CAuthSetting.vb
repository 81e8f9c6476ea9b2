' Converts user-authentication settings and Active Directory domain information from V30 objects
' to V20 objects. Each value goes from V30 to V23 with the V66 library's converter, then from V23
' to V20, and the second step's result is returned.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' ?I?u?W?F?N?g?ϊ?
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            ' dest is ByRef and goes only to the V23-to-V20 step. The first step is given Nothing,
            ' so the caller's object is never used as the V23 intermediate.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(sourceV23, dest)

        End Function

        ''' <summary>
        ''' ?R???N?V?????I?u?W?F?N?gConvert
        ''' </summary>
        ''' <param name="source">???M??\??I?u?W?F?N?g</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The domain information takes the same two steps but has no destination parameter.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(sourceV23)

        End Function

    End Class

End Namespace
