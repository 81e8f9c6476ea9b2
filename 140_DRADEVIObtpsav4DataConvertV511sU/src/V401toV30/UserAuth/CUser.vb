Namespace V401toV30.UserAuth
''' <summary>
'''   Convert User
''' </summary>
''' <remarks></remarks>
Public Class CUser

#Region "CreateCollection"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   CreateCollection                                           */
    '/* Param         :   ByVal sourceList As CUserInfoCollection                    */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.CUserInfoCollection       */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Create a Collection                                        */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Create a Collection
    ''' </summary>
    ''' <param name="sourceList">Source a Collection</param>
    ''' <returns>A Collection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV401.Device.UserAuth.CUserInfoCollection _
                              ) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' The whole collection is passed to the V401toV30 CUser converter, so empty or Nothing
        ' input is handled there and not here.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CUser.CreateCollection(sourceList)
    End Function
#End Region

#Region "MoveCollection"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   MoveCollection                                             */
    '/* Param         :   ByVal sourceList As CUserInfoCollection _                  */
    '/*                     , ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection _ */
    '/*                     , ByVal intStartIndex As Integer        */
    '/* Return        :   Integer                                                */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Move a Collection                                          */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Move a Collection
    ''' </summary>
    ''' <param name="sourceList">Source a Collection</param>
    ''' <param name="destList">Destinate a Collection</param>
    ''' <param name="intStartIndex">Collection Position</param>
    ''' <returns>Collection Index</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV401.Device.UserAuth.CUserInfoCollection _
                                , ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection _
                                , ByVal intStartIndex As Integer _
                                ) As Integer
        ' destList is ByRef and intStartIndex is passed through unchanged. The start-position
        ' rules and the meaning of the returned Integer come from the delegated CUser
        ' MoveCollection.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function
#End Region

#Region "ConvertItem"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertItem                                                */
    '/* Param         :   ByVal source As CUserInfo _                                */
    '/*                     , ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.CUserInfo                 */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert User class function                                */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert User class function
    ''' </summary>
    ''' <param name="source">User class</param>
    ''' <param name="dest">User class</param>
    ''' <returns> A User class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV401.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo _
                                                            ) As v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' dest is ByVal here, unlike the setting and counter converters in this class. The
        ' caller's reference cannot be replaced, so use the returned object.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CUser.ConvertItem(source, dest)
    End Function
#End Region

#Region "ConvertAuthUserSetting"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertAuthUserSetting                                     */
    '/* Param         :   ByVal source As Parameter.CAuthUserSetting _               */
    '/*                     , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting    */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert AuthUserSetting class function                     */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert AuthUserSetting class function
    ''' </summary>
    ''' <param name="source">AuthUserSetting class</param>
    ''' <param name="dest">AuthUserSetting class</param>
    ''' <returns> A AuthUserSetting class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting _
                                 , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
                                 ) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so if the delegate replaces the object, the caller's variable sees the
        ' replacement.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function
#End Region

#Region "ConvertTypeCounter"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertTypeCounter                                         */
    '/* Param         :   ByVal source As Parameter.CTypeCounter _                   */
    '/*                     , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter    */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter    */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert TypeCounter class function                         */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''    Convert TypeCounter class function
    ''' </summary>
    ''' <param name="source">TypeCounter class</param>
    ''' <param name="dest">TypeCounter class</param>
    ''' <returns> A TypeCounter class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
                                             , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                                             ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' This calls the CUser converter, not CTrack's, although the signatures match. Keep this
        ' pairing so that user counters go through the user conversion.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function
#End Region

#Region "ConvertSizeCounter"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertSizeCounter                                         */
    '/* Param         :   ByVal source As Parameter.CSizeCounter _                   */
    '/*                     , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter    */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter    */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert SizeCounter class function                         */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert SizeCounter class function
    ''' </summary>
    ''' <param name="source">SizeCounter class</param>
    ''' <param name="dest">SizeCounter class</param>
    ''' <returns> A SizeCounter class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
                                             , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                                             ) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Same pairing rule as ConvertTypeCounter: this stays on the CUser converter, not
        ' CTrack's.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function
#End Region

End Class
End Namespace
