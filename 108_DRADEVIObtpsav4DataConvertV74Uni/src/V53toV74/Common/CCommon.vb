Namespace V53toV74.Common
''' <summary>
''' Shared helpers used by the V53 to V74 converters.
''' </summary>
Public Class CCommon

#Region "IsEditFlag"
    ''' <summary>
    ''' Convert Data from V53 to V74
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        Dim objFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' Each V53 edit flag maps to the V74 member of the same name. A value with no Case here
        ' leaves objFlag at the zero value of the V74 enum, and that value is returned without
        ' error. A new V53 member therefore needs its own Case.
        Select Case objEditFlag
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.MODIFY_ID
                objFlag = DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.MODIFY_ID
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NONE
                objFlag = DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NONE
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.TYPE_CHANGE
                objFlag = DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.TYPE_CHANGE
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.EDIT_COPY_INITIAL_SMB_SMB
                objFlag = DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EDIT_COPY_INITIAL_SMB_SMB
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.EDIT_COPY_INITIAL_OTHER
                objFlag = DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EDIT_COPY_INITIAL_OTHER
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.EDIT_COPY_OTHER
                objFlag = DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.EDIT_COPY_OTHER
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NEW_ADD
                objFlag = DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NEW_ADD
        End Select
        Return objFlag
    End Function
#End Region
End Class
End Namespace
