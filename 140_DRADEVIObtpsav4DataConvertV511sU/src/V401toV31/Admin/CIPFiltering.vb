Namespace V401toV31.Admin
''' <summary>
'''   Convert IPFiltering class
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering
#Region "ConvertItem"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertItem                                                */
    '/* Param         :   ByVal source As CIPFiltering _                             */
    '/*                     , ByRef dest As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering    */
    '/* Return        :   v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering  */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert IP Filtering class function                         */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert IP Filtering class function
    ''' </summary>
    ''' <param name="source">IP Filtering class</param>
    ''' <param name="dest">IP Filtering class</param>
    ''' <returns> A IP Filtering class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering _
                            ) As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
        ' dest is ByRef, so if the delegate replaces the object, the caller's variable sees the
        ' replacement. Target types are DataObjectV31, so the delegate must stay in
        ' V401toV31.Admin.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function
#End Region

#Region "ConvertList"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertList                                                */
    '/* Param         :   ByVal sourceList As Parameter.CFilteringAddressRange       */
    '/* Return        :   v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert IP Filtering class function                         */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert IP Filtering class function
    ''' </summary>
    ''' <param name="sourceList">IP Filtering class</param>
    ''' <returns> A IP Filtering class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                  ) As v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Only the address-range parameter is converted here. Because no dest is taken, the
        ' returned object is the only result.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Admin.CIPFiltering.ConvertList(sourceList)
    End Function
#End Region

End Class
End Namespace
