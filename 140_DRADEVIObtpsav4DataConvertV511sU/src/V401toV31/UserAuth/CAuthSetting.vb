' Converts authentication settings from v4.01 to v3.1 objects by forwarding each call as-is to the
' same-named class under v4.DataConvertV401.UnityToUnity.V401toV31.UserAuth. No checks or changes
' happen in this class. What is returned, how Nothing is treated and what is thrown all depend on
' that class. Any change to a signature here has to be carried into the forwarded call.
Namespace V401toV31.UserAuth
''' <summary>
'''   Convert Auth Setting
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

#Region "ConvertItem"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertItem                                                */
    '/* Param         :   ByVal source As CAuthSetting _                             */
    '/*                     , ByRef dest As v3.DataObjectV31.Device.UserAuth.CAuthSetting   */
    '/* Return        :   v3.DataObjectV31.Device.UserAuth.CAuthSetting              */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert AuthSetting class function                         */
    '/*------------------------------------------------------------------------------*/
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV401.Device.UserAuth.CAuthSetting _
                                  , ByRef dest As v3.DataObjectV31.Device.UserAuth.CAuthSetting _
                                  ) As v3.DataObjectV31.Device.UserAuth.CAuthSetting
        ' Because dest is ByRef, a new object assigned to it by the called method replaces the
        ' caller's reference as well as being returned. Passing an expression instead of a
        ' variable means that replacement is lost to the caller.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function
#End Region

#Region "ConvertList"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertList                                                */
    '/* Param         :   ByVal source As Parameter.CActiveDirectoryDomainInfo       */
    '/* Return        :   v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert AuthSetting class function                         */
    '/*------------------------------------------------------------------------------*/
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                  ) As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Although named ConvertList, this converts one Active Directory domain info object and
        ' returns its v3.1 form. Since no dest is passed, the caller gets the converted object
        ' only through the return value.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.UserAuth.CAuthSetting.ConvertList(source)
    End Function
#End Region

End Class
End Namespace
