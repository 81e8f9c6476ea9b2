Namespace V72toV34.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each edit flag to the member of the same name in the older enum. A value with no
    ''' matching Case falls through the Select, and the default value of the older enum is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        Dim enumEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                enumEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                enumEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                enumEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
                enumEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit_Delete
                enumEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Edit_Delete
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add_Edit
                enumEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add_Edit
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add_Delete
                enumEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add_Delete
        End Select

        Return enumEditFlag
    End Function
End Class
End Namespace
