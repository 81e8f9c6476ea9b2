' Shared helpers for the V322-to-V345 converters: one maps the edit-flag enum member by member,
' the other turns the text flags of V322 objects into Boolean values.
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V322toV345.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven listed V322 flags returns the V345 member of the same name, so the mapping
    ''' does not depend on the two enums sharing numeric values.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        Dim ret As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ret = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                ret = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                ret = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                ret = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                ret = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                ret = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                ret = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
        ' Reached only for a value that matches no case; ret has not been assigned on that path,
        ' so the result is the V345 enum's default zero value.
        Return ret
    End Function


    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' A Nothing string also compares equal to "" in Visual Basic, so both Nothing and an empty
        ' string give False.
        If strParam = "" Then Return False
        ' CBool accepts "True" or "False" in any case and numeric text, so "1" gives True and "0"
        ' gives False; any other text throws InvalidCastException.
        Return CBool(strParam)
    End Function

End Class
End Namespace
