Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Namespace V66stoV66.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag by member name, so the result does not depend on the two enums
        ''' sharing numeric values. A value that matches no Case returns the enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.Delete
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Modify
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modify
                Case CEnumDefine.EEditFlag.None
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.AddRejected
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddRejected
                Case CEnumDefine.EEditFlag.DeleteRejected
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.DeleteRejected
                Case CEnumDefine.EEditFlag.ModfiyRejected
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ModfiyRejected

            End Select
        End Function
    End Class
End Namespace
