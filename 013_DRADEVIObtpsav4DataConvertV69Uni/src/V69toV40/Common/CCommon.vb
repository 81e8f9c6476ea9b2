Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V69toV40.Common
    ''' <summary>
    ''' Maps edit flags between the two formats.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Each V69 flag maps to the V40 flag of the same name. A value not listed leaves
        ''' outputEditFlag at the enum's zero value, because the variable has no initializer.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim outputEditFlag As CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
                    outputEditFlag = CEnumDefine.EEditFlag.Add
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Normal
                    outputEditFlag = CEnumDefine.EEditFlag.Normal
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Edit
                    outputEditFlag = CEnumDefine.EEditFlag.Edit
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
                    outputEditFlag = CEnumDefine.EEditFlag.Delete
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    outputEditFlag = CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Unregister
                    outputEditFlag = CEnumDefine.EEditFlag.Unregister
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Dummy
                    outputEditFlag = CEnumDefine.EEditFlag.Dummy
            End Select

            Return outputEditFlag
        End Function
    End Class
End Namespace
