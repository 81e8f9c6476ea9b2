Namespace V401toV31.Address
''' <summary>
'''   Convert Group Abbr
''' </summary>
''' <remarks></remarks>
Public Class CGroupAbbr

#Region "Convert"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   Convert                                                    */
    '/* Param         :   ByVal sourceList As CGroupAbbrCollection                   */
    '/* Return        :   v3.DataObjectV31.Device.Address.CGroupAbbrCollection       */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert a Collection                                       */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert a Collection
    ''' </summary>
    ''' <param name="sourceList">Source a Collection</param>
    ''' <returns>A Collection</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV401.Device.Address.CGroupAbbrCollection _
                                ) As v3.DataObjectV31.Device.Address.CGroupAbbrCollection
        ' This is the collection overload, chosen by argument type over the single-item Convert
        ' below. The handling of empty or Nothing input is left to the V401toV31 converter.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CGroupAbbr.Convert(sourceList)
    End Function

#End Region

#Region "Convert"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   Convert                                                    */
    '/* Param         :   ByVal source As CGroupAbbr                                 */
    '/* Return        :   v3.DataObjectV31.Device.Address.CGroupAbbr                 */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert GroupAbbr class function                            */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert GroupAbbr class function
    ''' </summary>
    ''' <param name="source">GroupAbbr class</param>
    ''' <returns>GroupAbbr class</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV401.Device.Address.CGroupAbbr _
                    ) As v3.DataObjectV31.Device.Address.CGroupAbbr
        ' This is the single-item overload. Because it takes no dest, the returned object is the
        ' only result.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CGroupAbbr.Convert(source)
    End Function
#End Region

End Class
End Namespace
