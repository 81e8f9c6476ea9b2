Namespace V401toV30.UserAuth
''' <summary>
'''   Convert Track class
''' </summary>
''' <remarks></remarks>
Public Class CTrack

#Region "CreateCollection"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   CreateCollection                                           */
    '/* Param         :   ByVal sourceList As CTrackInfoCollection                   */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection      */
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
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection _
                              ) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        ' The whole collection is passed straight to the V401toV30 CTrack converter, so the
        ' handling of an empty or Nothing sourceList is decided there.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CTrack.CreateCollection(sourceList)
    End Function
#End Region

#Region "MoveCollection"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   MoveCollection                                             */
    '/* Param         :   ByVal sourceList As CTrackInfoCollection _                 */
    '/*                     , ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection _ */
    '/*                     , ByVal intStartIndex As Integer                         */
    '/* Return        :   Integer                                                   */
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
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection _
                                , ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection _
                                , ByVal intStartIndex As Integer _
                                ) As Integer
        ' destList is ByRef and intStartIndex is passed through unchanged, so the start-position
        ' rules and the meaning of the returned Integer are exactly those of the delegated
        ' MoveCollection.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function
#End Region

#Region "ConvertItem"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertItem                                                */
    '/* Param         :   ByVal source As CTrackInfo _                               */
    '/*                     , ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.CTrackInfo                */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert Track class function                               */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert Track class function
    ''' </summary>
    ''' <param name="source">Track class</param>
    ''' <param name="dest">Track class</param>
    ''' <returns>Track class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV401.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo _
                            ) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
        ' Unlike the other converters in this class, dest is ByVal here. The delegate can change
        ' the object's members but cannot replace the caller's reference, so take the converted
        ' item from the return value.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CTrack.ConvertItem(source, dest)
    End Function
#End Region

#Region "ConvertTrackSetting"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertTrackSetting                                        */
    '/* Param         :   ByVal source As Parameter.CTrackSetting _                  */
    '/*                     , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting    */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting     */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert TrackSetting class function                        */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert TrackSetting class function
    ''' </summary>
    ''' <param name="source">TrackSetting class</param>
    ''' <param name="dest">TrackSetting class</param>
    ''' <returns> A TrackSetting class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting _
                                  ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so if the delegate replaces the object, the caller's variable sees the
        ' replacement.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function
#End Region

#Region "ConvertTypeCounter"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertTypeCounter                                         */
    '/* Param         :   ByVal source As Parameter.CTypeCounter _                   */
    '/*                     , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter    */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter      */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert TypeCounter class function                         */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert TypeCounter class function
    ''' </summary>
    ''' <param name="source">TypeCounter class</param>
    ''' <param name="dest">TypeCounter class</param>
    ''' <returns> A TypeCounter class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
                                 , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                                 ) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' This calls CTrack's own ConvertTypeCounter. CUser has a method with the identical
        ' signature that calls the CUser converter instead. When copying code, keep each wrapper
        ' pointed at its own class.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function
#End Region

#Region "ConvertSizeCounter"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertSizeCounter                                         */
    '/* Param         :   ByVal source As Parameter.CSizeCounter _                   */
    '/*                     , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter    */
    '/* Return        :   v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter      */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert SizeCounter class function                         */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''    Convert SizeCounter class function
    ''' </summary>
    ''' <param name="source">SizeCounter class</param>
    ''' <param name="dest">SizeCounter class</param>
    ''' <returns> A SizeCounter class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
                                 , ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                                 ) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' The same pairing rule as ConvertTypeCounter applies: this wrapper stays on the CTrack
        ' converter, even though CUser has a method with a matching signature.
        Return v4.DataConvertV401.UnityToUnity.V401toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function
#End Region

End Class
End Namespace
