Namespace V53toV401.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V53 edit flag to the V401 member of the same name. A value outside the listed
        ''' cases falls out of the Select, and the function then returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CreateDelete
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CreateDelete
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CreateUpdate
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CreateUpdate
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CreateNone
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CreateNone
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Create
                    Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Create
            End Select
        End Function
    End Class
End Namespace
