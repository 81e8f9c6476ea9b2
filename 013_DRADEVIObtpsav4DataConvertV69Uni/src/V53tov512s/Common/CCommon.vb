' Translates an edit-state flag from the V53 enumeration into the V512s enumeration of the same
' name.
Namespace V53tov512s.Common
Public Class CCommon

    ''' <summary>
    ''' データの編集状態の取得
    ''' </summary>
    ''' <param name="objEditFlag">変換元の値</param>
    ''' <returns>変換先の値</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven handled members maps to the member with the same name. Because the
        ' match is by name, the two enums' underlying numbers need not agree.
        Select Case objEditFlag

            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' Any value not listed falls through to Nothing, which for an enum return type is its zero
        ' value, not an error.
        Return Nothing

    End Function

End Class
End Namespace
