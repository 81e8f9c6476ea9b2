Namespace V72toV41.Common
''' <summary>
''' An class provide conversion 'CEnumDefine.EEditFlag' from V72 to V41.
''' </summary>
''' <remarks>
''' </remarks>
Public Class CCommon

    ''' <summary>
    ''' Get 'CEnumDefine.EEditFlag' V41 by V72.
    ''' </summary>
    ''' <param name="objEditFlag">The source object. Cannot be null.</param>
    ''' <remarks>Cannot throw any exception.</remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        Dim ret As DataObjectV41.Device.Common.CEnumDefine.EEditFlag

        ' Each V72 flag maps to the V41 flag of the same name. A value outside these seven cases
        ' raises no error; ret stays at its default, the zero value of the V41 enum.
        Select Case objEditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                ret = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
                ret = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                ret = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Move
                ret = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Move
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Unknown
                ret = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Unknown
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.DeviceDelete
                ret = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DeviceDelete
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ServerDelete
                ret = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ServerDelete
        End Select
        Return ret
    End Function

End Class
End Namespace
