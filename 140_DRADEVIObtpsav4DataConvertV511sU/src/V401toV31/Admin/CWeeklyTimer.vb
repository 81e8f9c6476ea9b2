Namespace V401toV31.Admin
''' <summary>
'''   Convert WeeklyTimer
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

#Region "ConvertItem"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertItem                                                */
    '/* Param         :   ByVal source As CWeeklyTimer _                             */
    '/*                     , ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer    */
    '/* Return        :   v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer*/
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert Weekly Timer class function                         */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert Weekly Timer class function
    ''' </summary>
    ''' <param name="source">Weekly Timer class</param>
    ''' <param name="dest">Weekly Timer class</param>
    ''' <returns> A Weekly Timer class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer _
                            ) As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so if the delegate replaces the object, the caller's variable sees the
        ' replacement. Target types are DataObjectV31, so the delegate must stay in
        ' V401toV31.Admin.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function
#End Region

#Region "ConvertList"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertList                                                */
    '/* Param         :   ByVal sourceList As Parameter.CWeeklyTimerSettingCollection */
    '/* Return        :   v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection   */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert Weekly Timer class function                         */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert Weekly Timer class function
    ''' </summary>
    ''' <param name="sourceList">Weekly Timer class</param>
    ''' <returns> A Weekly Timer class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                  ) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The setting collection is converted without a dest, so the returned collection is the
        ' only result. The handling of empty or Nothing input is left to the delegate.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function
#End Region

#Region "ConvertLunchTime"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertLunchTime                                           */
    '/* Param         :   ByVal source As Parameter.CLunchTime _                     */
    '/*                     , ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime    */
    '/* Return        :   v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert LunchTime class function                           */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert LunchTime class function
    ''' </summary>
    ''' <param name="source">LunchTime class</param>
    ''' <param name="dest">LunchTime class</param>
    ''' <returns> A LunchTime class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                  ) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' dest is ByRef, so if the delegate replaces the object, the caller's variable sees the
        ' replacement.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function
#End Region

#Region "ConvertOverTime"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertOverTime                                            */
    '/* Param         :   ByVal source As Parameter.COverTime _                      */
    '/*                     , ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime    */
    '/* Return        :   v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert OverTime class function                            */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert OverTime class function
    ''' </summary>
    ''' <param name="source">OverTime class</param>
    ''' <param name="dest">OverTime class</param>
    ''' <returns> A OverTime class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime _
                                  ) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
        ' dest is ByRef, so if the delegate replaces the object, the caller's variable sees the
        ' replacement.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function
#End Region

End Class
End Namespace
