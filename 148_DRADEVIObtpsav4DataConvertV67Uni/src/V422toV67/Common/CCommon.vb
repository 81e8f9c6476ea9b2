' Translates an edit-state flag from the V422 enumeration to the V67 member with the same name.
' Because the mapping goes by member name, it does not depend on the two enums sharing numeric
' values.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV67.Common
Public Class CCommon

    '***********************************************************************
    ''' <summary>
    ''' 編集フラグを取得します
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    '***********************************************************************
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
        ' Seven members are matched by name. Any value not listed falls out of the Select without
        ' a Return, and VB then returns the default value of the V67 enum type, which is zero.
        Select Case objEditFlag
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

End Class 'CCommon
End Namespace
