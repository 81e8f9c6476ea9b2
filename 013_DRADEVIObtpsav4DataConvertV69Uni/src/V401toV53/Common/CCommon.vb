Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V401toV53.Common

    Public Class CCommon

        ''' <summary>
        ''' Each case compares the V401 value with a V53 member by number, so the mapping holds only
        ''' while both enums give each name the same value. An unlisted value falls out of the
        ''' Select, and the enum's zero value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As V53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V53.Device.Common.CEnumDefine.EEditFlag.Add
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Add
                Case V53.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case V53.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Edit
                Case V53.Device.Common.CEnumDefine.EEditFlag.Enable
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Enable
                Case V53.Device.Common.CEnumDefine.EEditFlag.Disable
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Disable
                Case V53.Device.Common.CEnumDefine.EEditFlag.UnRegistration
                    Return V53.Device.Common.CEnumDefine.EEditFlag.UnRegistration
                Case V53.Device.Common.CEnumDefine.EEditFlag.UnSpecified
                    Return V53.Device.Common.CEnumDefine.EEditFlag.UnSpecified
            End Select
        End Function

    End Class

End Namespace
