Namespace V512stoV53.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        ' Modified, Registered, Deleted and Appended each map to the member of the same name. Any
        ' other source value matches no Case, so re keeps its default, the zero value of the V5.3
        ' enumeration, and that value is returned.
        Dim re As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                re = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
        Return re
    End Function
    
End Class
End Namespace
