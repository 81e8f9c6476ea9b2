Namespace V401toV31.Address
''' <summary>
'''   Convert ProgramKey class
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey
#Region "Convert"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   Convert                                                    */
    '/* Param         :   ByVal sourceList As CProgramKeyCollection                  */
    '/* Return        :   v3.DataObjectV31.Device.Address.CProgramKeyCollection      */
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
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV401.Device.Address.CProgramKeyCollection _
                                ) As v3.DataObjectV31.Device.Address.CProgramKeyCollection
        ' This is the collection overload, chosen by argument type over the single-item Convert
        ' below. The handling of empty or Nothing input is left to the V401toV31 converter.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CProgramKey.Convert(sourceList)
    End Function

#End Region

#Region "Convert"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   Convert                                                    */
    '/* Param         :   ByVal source As CProgramKey                                */
    '/* Return        :   v3.DataObjectV31.Device.Address.CProgramKey                */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert ProgramKey class function                           */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert ProgramKey class function
    ''' </summary>
    ''' <param name="source">ProgramKey class</param>
    ''' <returns>ProgramKey class</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV401.Device.Address.CProgramKey _
                    ) As v3.DataObjectV31.Device.Address.CProgramKey
        ' This is the single-item overload. Because it takes no dest, the returned object is the
        ' only result.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CProgramKey.Convert(source)
    End Function
#End Region

End Class
End Namespace
