Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V401toV74.Common
    Public Class CCommon

        ''' <summary>
        ''' Each older edit flag maps to the newer member of the same name. A value matching no Case
        ''' leaves objFlag unassigned, so the enum's zero value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V401.Device.Common.CEnumDefine.EEditFlag) As V74.Device.Common.CEnumDefine.EEditFlag

            Dim objFlag As V74.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case V401.Device.Common.CEnumDefine.EEditFlag.Invalid
                    objFlag = CEnumDefine.EEditFlag.Invalid
                Case V401.Device.Common.CEnumDefine.EEditFlag.Add
                    objFlag = CEnumDefine.EEditFlag.Add
                Case V401.Device.Common.CEnumDefine.EEditFlag.None
                    objFlag = CEnumDefine.EEditFlag.None
                Case V401.Device.Common.CEnumDefine.EEditFlag.LocalChange
                    objFlag = CEnumDefine.EEditFlag.LocalChange
                Case V401.Device.Common.CEnumDefine.EEditFlag.Delete
                    objFlag = CEnumDefine.EEditFlag.Delete
                Case V401.Device.Common.CEnumDefine.EEditFlag.Construct
                    objFlag = CEnumDefine.EEditFlag.Construct
                Case V401.Device.Common.CEnumDefine.EEditFlag.ReConstruct
                    objFlag = CEnumDefine.EEditFlag.ReConstruct
            End Select

            Return objFlag
        End Function

    End Class
End Namespace
