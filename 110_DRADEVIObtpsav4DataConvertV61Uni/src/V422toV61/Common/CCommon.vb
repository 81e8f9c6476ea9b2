Imports v4V422Obj = DRADEVIO.bt.psa.v4.DataObjectV422
Imports v4V61Obj = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V422toV61.Common
Public Class CCommon

    ''' <summary>
    ''' Each flag is matched by member name, not by numeric value, so the two enums may number their
    ''' members differently. A member added to the V422 enum is mapped only once it has its own case
    ''' here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4V422Obj.Device.Common.CEnumDefine.EEditFlag) As v4V61Obj.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.NULL

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.NULL

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.NONE

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.NONE

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.UPDATE

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.UPDATE

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.DELETE

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.DELETE

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.MOVE

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.MOVE

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.INSERT

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.INSERT

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.RENAME

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.RENAME

        End Select

    End Function

End Class
End Namespace
