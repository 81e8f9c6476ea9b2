Imports System.Xml.Serialization

Namespace V42toV53.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V42 edit flag to the V53 flag of the same name. A value not listed falls through,
    ''' and the function then returns the V53 enum's default (zero) value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.FactoryRestore
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.FactoryRestore
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ExportSettingDelete
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ExportSettingDelete
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Enable
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Enable
        End Select
    End Function


End Class
End Namespace
