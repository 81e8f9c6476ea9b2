' Converts user-authentication settings and Active Directory domain information from V20 to V67 by
' passing each object through the V20-to-V23, V23-to-V30 and V30-to-V67 converters in that order.
' Both methods build fresh V23 and V30 intermediates and hand the caller's destination only to the
' last step.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports ConvV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports ConvV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports ConvV67 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity
Namespace V20toV67.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V20.CAuthSetting,
                                   ByRef dest As V67.CAuthSetting, IsMonochrome As Boolean) As V67.CAuthSetting


            ' The intermediates start as Nothing, so the first two steps are given no existing
            ' object to fill, and their return values carry the data on.
            Dim sourcev23 As V23.CAuthSetting = Nothing
            Dim destv30 As V30.CAuthSetting = Nothing


            sourcev23 = ConvV23.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, sourcev23)
            destv30 = ConvV30.V23toV30.UserAuth.CAuthSetting.ConvertItem(sourcev23, destv30)

            ' IsMonochrome is used only by the V30-to-V67 step; the earlier converters take no
            ' such argument.
            Return ConvV67.V30toV67.UserAuth.CAuthSetting.ConvertItem(destv30, dest, IsMonochrome)

        End Function

        ''' <summary>
        ''' リストの変換処理
        ''' </summary>
        ''' <param name="source">変換元リスト</param>
        ''' <param name="dest">変換先リスト</param>
        ''' <returns>変換先リスト</returns>
        Public Shared Function ConvertList(ByVal source As V20.Parameter.CActiveDirectoryDomainInfo,
                             ByRef dest As V67.Parameter.CActiveDirectoryDomainInfo) As V67.Parameter.CActiveDirectoryDomainInfo
            Dim sourcev23 As V23.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim destv30 As V30.Parameter.CActiveDirectoryDomainInfo = Nothing


            sourcev23 = ConvV23.V20toV23.UserAuth.CAuthSetting.ConvertList(source, sourcev23)
            ' The domain-info list follows the same order. Each step's output type is the next
            ' step's input type, so the calls cannot be reordered.
            destv30 = ConvV30.V23toV30.UserAuth.CAuthSetting.ConvertList(sourcev23, destv30)

            Return ConvV67.V30toV67.UserAuth.CAuthSetting.ConvertList(destv30, dest)

        End Function

    End Class
End Namespace
