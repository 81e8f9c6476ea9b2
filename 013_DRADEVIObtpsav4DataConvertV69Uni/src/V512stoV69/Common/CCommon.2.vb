Imports V512sEnum = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports V69Enum = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine

Namespace V512stoV69.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps by member name, so the two enums may number their members differently. A value not
        ''' listed falls out of the Select, and the function then returns the zero value of
        ''' V69Enum.EEditFlag.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As V512sEnum.EEditFlag) As V69Enum.EEditFlag
            Select Case objEditFlag
                Case V512sEnum.EEditFlag.None
                    Return V69Enum.EEditFlag.None
                Case V512sEnum.EEditFlag.Default
                    Return V69Enum.EEditFlag.Default
                Case V512sEnum.EEditFlag.Add
                    Return V69Enum.EEditFlag.Add
                Case V512sEnum.EEditFlag.Edit
                    Return V69Enum.EEditFlag.Edit
                Case V512sEnum.EEditFlag.Delete
                    Return V69Enum.EEditFlag.Delete
                Case V512sEnum.EEditFlag.DefaultAdd
                    Return V69Enum.EEditFlag.DefaultAdd
                Case V512sEnum.EEditFlag.DefaultEdit
                    Return V69Enum.EEditFlag.DefaultEdit
            End Select
        End Function

    End Class
End Namespace
