' Maps each V53 edit-state enum value to the V74 enum member of the same name, with one Select
' Case branch per state.
Namespace V53toV74.Common
Public Class CCommon

#Region "IsEditFlag"
    ''' <summary>
    ''' Convert Data from V53 to V74
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' objFlag is never assigned. Any V53 value not matched by a branch below therefore returns
        ' the V74 enum's default zero value rather than raising an error.
        Dim objFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' Matching is by member name, not by numeric value, so the two enums may number their
        ' members differently. Modified, Appended, Deleted, Registered, NotRegistered, OnError and
        ' OnErrorDuplicate each map to their namesake.
        Select Case objEditFlag
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.BT.PSA.V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return objFlag
    End Function
#End Region
End Class
End Namespace
