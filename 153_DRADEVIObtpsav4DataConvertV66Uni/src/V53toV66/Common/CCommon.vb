' Maps each V53 edit-state flag onto the V66 flag with the same name.
Namespace V53toV66.Common
Public Class CCommon

    ''' <summary>
    ''' Mapping Edit Flag
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        ' The variable is never assigned, so a V53 value that matches none of the cases falls
        ' through and returns the default of the V66 enum type, which is zero.
        Dim objEditFlagRet As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed flags maps one to one by name; for example, V53 Deleted returns
        ' V66 Deleted. The mapping goes by member name rather than by the numeric values of the
        ' two enums.
        Select Case objEditFlag
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select


        Return objEditFlagRet
    End Function

End Class
End Namespace
