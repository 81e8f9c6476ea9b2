Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V421toV611.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps by member name, not by number, so the two versions may number the flags
        ''' differently. A value with no case returns Nothing, which for an enum is its zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                    Return EEditFlag.Add
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
                    Return EEditFlag.None
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Update
                    Return EEditFlag.Update
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return EEditFlag.Delete
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Temp
                    Return EEditFlag.Temp
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.IndexChange
                    Return EEditFlag.IndexChange
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Ignore
                    Return EEditFlag.Ignore
            End Select
            Return Nothing
        End Function
    End Class
End Namespace
