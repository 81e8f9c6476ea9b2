Namespace V20toV30.UserAuth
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
                                            ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' The V20 settings are converted to V23 first. Nothing as the target means a new
            ' intermediate object, and only dest receives the final V30 result.
            Dim temSource As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(temSource, dest)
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
                                        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Domain info follows the same order. The second step uses the V23toV30 converter
            ' under V4.DataConvertv5211, not v3.DataConvertV30.
            Dim tempSource As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(tempSource, dest)


        End Function
#End Region

    End Class


End Namespace
