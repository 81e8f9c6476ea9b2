Namespace V53tov512s.Common
Public Class CCommon

    ''' <summary>
    ''' データの編集状態の取得
    ''' </summary>
    ''' <param name="objEditFlag">変換元の値</param>
    ''' <returns>変換先の値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag

        ' Maps each V53 edit flag one to one to the V512s member of the same name.
        Select Case objEditFlag

            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.N : Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.N
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.E : Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.E
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.C : Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.C
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.D : Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.D
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.User : Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.User
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeptNomal : Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.DeptNomal
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeptConnect : Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.DeptConnect

        End Select

        ' Any value not matched above returns Nothing, which for an enum return type is its zero
        ' value rather than an error.
        Return Nothing

    End Function

End Class
End Namespace
