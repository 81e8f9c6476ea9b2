' Maps an edit-state flag from the V521 enum to the same-named member of the V41 enum, one member
' at a time.
Namespace V521toV41.Common
Public Class CCommon

    ''' --------------------------------------------------
    ''' <summary>
    ''' EEditFlag型 → EEditFlag型
    ''' </summary>
    ''' <param name="objEditFlag">変換元</param>
    ''' <returns>objFlag</returns>
    ''' --------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ' No initial value is given, so a V521 value not handled by the seven cases below leaves
        ' objFlag at 0, the default of the V41 enum, instead of raising an error.
        Dim objFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

        ' Mapping is by member name, not by numeric value, so the result does not depend on how
        ' the two enums number their members; for example, V521 OnErrorDuplicate returns V41
        ' OnErrorDuplicate.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                objFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                objFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                objFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                objFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                objFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                objFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                objFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return objFlag
    End Function

End Class
End Namespace
