Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV512s.Common

Namespace V66toV512s.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V66 edit flag to the V512s member of the same name. A value not listed falls
        ''' out of the Select without a Return. It then yields the enum's default, the value 0,
        ''' rather than raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddError
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.AddError
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ModifyError
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.ModifyError
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.DeleteError
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.DeleteError
            End Select
        End Function

    End Class
End Namespace
