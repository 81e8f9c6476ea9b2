Namespace V401toV31.Address
''' <summary>
'''   Convert Abbr
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

#Region "CreateCollection"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   CreateCollection                                           */
    '/* Param         :   ByVal sourceList As CAbbrCollection                        */
    '/* Return        :   v3.DataObjectV31.Device.Address.CAbbrCollection            */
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
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV401.Device.Address.CAbbrCollection _
                               ) As v3.DataObjectV31.Device.Address.CAbbrCollection
        ' Target types are DataObjectV31, so this and every delegate in this class belong to the
        ' V401toV31 namespace. The handling of empty or Nothing input is left to that converter.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CAbbr.CreateCollection(sourceList)
    End Function
#End Region

#Region "MoveCollection"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   MoveCollection                                             */
    '/* Param         :   ByVal sourceList As CAbbrCollection _                      */
    '/*                     , ByRef destList As v3.DataObjectV31.Device.Address.CAbbrCollection _ */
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
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV401.Device.Address.CAbbrCollection _
                                , ByRef destList As v3.DataObjectV31.Device.Address.CAbbrCollection _
                                , ByVal intStartIndex As Integer _
                                ) As Integer
        ' destList is ByRef and intStartIndex is passed through unchanged. The returned Integer is
        ' whatever the delegated MoveCollection returns.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function
#End Region

#Region "IsEnableSendMode"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   IsEnableSendMode                                           */
    '/* Param         :   ByVal source As CAbbr                                      */
    '/* Return        :   Boolean                                                   */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Check whether the Send Mode is enabled                     */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Check whether the Send Mode is enabled
    ''' </summary>
    ''' <param name="source">Abbr class</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As v4.DataObjectV401.Device.Address.CAbbr) As Boolean

        ' source must not be Nothing, because WhatIsMySendMode is called on it without a check and
        ' would throw NullReferenceException.
        Select Case source.WhatIsMySendMode()

            ' All three of these send modes are reported as not enabled.
            Case v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.SCAN_TO_EMAIL _
                , v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.SCAN_TO_FAX_FTI _
                , v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.SCAN_TO_FAX_FTS

                '未サポート（FaxIF機は全てFalseが返される為）
                Return False
            ' IFAX has its own Case but gives the same result as the group above.
            Case v4.DataObjectV401.Device.Common.CEnumDefine.SendModeType.SCAN_TO_FAX_IFAX
                Return False
            ' Every other send mode counts as enabled, including any member added to SendModeType
            ' later. A new mode that must be excluded needs its own Case.
            Case Else
                Return True
        End Select

    End Function
#End Region

#Region "ConvertItem"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ConvertItem                                                */
    '/* Param         :   ByVal source As CAbbr _                                    */
    '/*                     , ByRef dest As v3.DataObjectV31.Device.Address.CAbbr     */
    '/* Return        :   v3.DataObjectV31.Device.Address.CAbbr                      */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert Abbr class function                                */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert Abbr class function
    ''' </summary>
    ''' <param name="source">Abbr class</param>
    ''' <param name="dest">Abbr class</param>
    ''' <returns> A Abbr class</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV401.Device.Address.CAbbr, ByRef dest As v3.DataObjectV31.Device.Address.CAbbr) As v3.DataObjectV31.Device.Address.CAbbr
        ' dest is ByRef, so if the delegate replaces the object, the caller's variable sees the
        ' replacement as well as the return value.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CAbbr.ConvertItem(source, dest)
    End Function
#End Region

#Region "ChengeBoolean"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   ChengeBoolean                                              */
    '/* Param         :   ByVal strParam As String                                   */
    '/* Return        :   Boolean                                                   */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Change from "" to False                                    */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Change from "" to False 
    ''' </summary>
    ''' <param name="strParam">string parameter</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB, the = operator treats Nothing as equal to "", so both an empty string and a
        ' Nothing string return False without reaching CBool.
        If "" = strParam Then
            Return False
        Else
            ' CBool accepts "True" and "False" in any letter case, and numeric text where zero is
            ' False and any other number is True. For example, "0" gives False and "-1" gives
            ' True. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End If
    End Function
#End Region

#Region "Convert"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   Convert                                                    */
    '/* Param         :   ByVal sourceList As CAbbrCollection                        */
    '/* Return        :   v3.DataObjectV31.Device.Address.CAbbrCollection            */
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
    Public Shared Function Convert(ByVal sourceList As v4.DataObjectV401.Device.Address.CAbbrCollection _
                                ) As v3.DataObjectV31.Device.Address.CAbbrCollection
        ' This is the collection overload. The compiler picks it over the single-item Convert from
        ' the argument's type.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CAbbr.Convert(sourceList)
    End Function

#End Region

#Region "Convert"

    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   Convert                                                    */
    '/* Param         :   ByVal source As CAbbr                                      */
    '/* Return        :   v3.DataObjectV31.Device.Address.CAbbr                      */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Convert Abbr class function                                */
    '/*------------------------------------------------------------------------------*/
    ''' <summary>
    '''   Convert Abbr class function
    ''' </summary>
    ''' <param name="source">Abbr class</param>
    ''' <returns>Abbr class</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As v4.DataObjectV401.Device.Address.CAbbr _
                       ) As v3.DataObjectV31.Device.Address.CAbbr
        ' This is the single-item overload. Because it takes no dest, the returned object is the
        ' only result.
        Return v4.DataConvertV401.UnityToUnity.V401toV31.Address.CAbbr.Convert(source)
    End Function
#End Region

End Class
End Namespace
