Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Namespace V512stoV55.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V512s edit flag to the V55 flag of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Dim _Ret As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.Delete
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Edit
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Edit
                Case CEnumDefine.EEditFlag.AddDelete
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.AddDelete
                Case CEnumDefine.EEditFlag.AddEdit
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.AddEdit
                Case CEnumDefine.EEditFlag.EditDelete
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.EditDelete
                Case CEnumDefine.EEditFlag.AddEditDelete
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.AddEditDelete
                ' _Ret is never assigned, so any other value, including an undefined one, maps to
                ' the V55 enum's zero value.
                Case Else
                    Return _Ret
            End Select
        End Function

    End Class
End Namespace
