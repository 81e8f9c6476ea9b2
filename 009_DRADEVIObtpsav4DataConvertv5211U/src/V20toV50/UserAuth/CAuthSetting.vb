Namespace V20toV50.UserAuth
    ''' <summary>
    ''' Thiết lập xác thực (Ver2)
    ''' </summary>
    ''' <remarks>Thiết lập xác thực (Ver2)</remarks>
    ''' <history>
    '''     [Creat]      26/08/2008 Created
    ''' </history>
    Public Class CAuthSetting

#Region "U2U"
        ''' <summary>
        ''' Chuyển đổi từ một item sang item khác
        ''' </summary>
        ''' <param name="source">Item nguồn</param>
        ''' <param name="dest">Item đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        '''     [Creat]      26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                            ByRef dest As V4.DataObjectV50.Device.UserAuth.CAuthSetting) As V4.DataObjectV50.Device.UserAuth.CAuthSetting
            ' There are three steps, V20 to V23 to V30 to V50. Each later converter accepts only
            ' the output type of the one before, so the order cannot change.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' The middle step uses v3.DataConvertV30. Both intermediate objects are built fresh
            ' because each receives Nothing as its target.
            Dim tempDes As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(tempSource, Nothing)
            ' Only this final step sees dest.
            Return V4.DataConvertv5211.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(tempDes, dest)
        End Function
        ''' <summary>
        ''' Chuyển đổi một danh sách
        ''' </summary>
        ''' <param name="source">Danh sách nguồn</param>
        ''' <param name="dest">Danh sách đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        '''     [Creat]      26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                        ByRef dest As V4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain info goes through the same three steps. The V23 and V30 objects exist only
            ' for the length of this call.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Dim tempDes As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(tempSource, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(tempDes, dest)
        End Function
#End Region

    End Class

End Namespace
