' Translates an edit-state flag from the v4.01 device data enum into the matching v3.0 enum
' member, so converted items keep their modified, appended, deleted, registered or error state.
' The mapping goes member by member through a Select Case rather than a numeric cast, so it stays
' correct even if the two enums number their members differently.
Namespace V401toV30.Common
''' <summary>
'''   Common Method
''' </summary>
''' <remarks></remarks>
Public Class CCommon
#Region "GetEditFlag"
    '/*------------------------------------------------------------------------------*/
    '/* Method Name   :   GetEditFlag                                               */
    '/* Param         :   ByVal objEditFlag As CEnumDefine.EEditFlag                 */
    '/* Return        :   CEnumDefine.EEditFlag                                      */
    '/*------------------------------------------------------------------------------*/
    '/* Create        :   2017/06/07                                                 */
    '/*------------------------------------------------------------------------------*/
    '/* Description   :   Get EditFlag Coverter Function                             */
    '/*------------------------------------------------------------------------------*/
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        ' Each listed v4.01 member returns its same-named v3.0 member. A value outside these seven
        ' cases leaves the Select without a Return, so the function yields the default of the v3.0
        ' enum type, which is its zero value.
        Select Case objEditFlag
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
            ' A duplicate error keeps its own flag instead of being folded into OnError, so
            ' callers can still tell the two kinds of error apart.
            Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
#End Region


End Class
End Namespace
