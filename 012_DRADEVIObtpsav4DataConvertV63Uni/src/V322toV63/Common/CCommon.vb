' Shared helpers for the V322-to-V63 converters. GetEditFlag maps each V322 edit flag to the V63
' flag of the same name, and ChengeBoolean turns the on/off strings V322 stores into Booleans for
' the V63 Is* properties.
Namespace V322toV63.Common
''' <summary>
''' 共通変換処理(DataObjectInput用)
''' </summary>
Public Class CCommon

    ''' <summary>
    '''  EditFlagをV63型のEditFlag定義に変換する
    ''' </summary>
    ''' <param name="objEditFlag">変換前[EditFlag]定義</param>
    ''' <returns>変換後[EditFlag]定義</returns>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven named flags maps to its namesake. A value outside them falls through
        ' End Select and the function returns the default value of the V63 enum type.
        Select Case objEditFlag
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate





        End Select
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic Nothing also compares equal to "", so both an unset and an empty string
        ' give False here.
        If strParam = "" Then
            Return False
        End If

        ' CBool accepts "True" or "False" in any letter case and numeric strings, for example "0"
        ' gives False and "1" gives True. Any other text throws an InvalidCastException.
        Return CBool(strParam)

    End Function

End Class
End Namespace
