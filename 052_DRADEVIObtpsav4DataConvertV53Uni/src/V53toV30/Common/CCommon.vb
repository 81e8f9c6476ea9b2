Namespace V53toV30.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each edit flag to the v3 member with the same name. A value not listed here leaves Ret
    ''' at its default, the v3 enum's zero member, so any flag added to the v53 enum needs its own
    ''' Case.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

        Dim Ret As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.New_Add
                Ret = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.New_Add
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Non
                Ret = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Non
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Ret = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Replace
                Ret = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Replace
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Unreceived
                Ret = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Unreceived
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.unchanged
                Ret = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.unchanged
            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Change
                Ret = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Change
        End Select
        Return Ret
    End Function

End Class
End Namespace
