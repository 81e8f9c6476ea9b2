' Maps a V69 edit-flag value to the V40 enum member of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V69toV40.Common
    Public Class CCommon
        ''' <summary>
        ''' Select Case takes the first matching Case only. A source value matching no Case leaves
        ''' outputEditFlag at its default, the V40 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim outputEditFlag As CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                    outputEditFlag = CEnumDefine.EEditFlag.Appended
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    outputEditFlag = CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                    outputEditFlag = CEnumDefine.EEditFlag.Modified
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                    outputEditFlag = CEnumDefine.EEditFlag.Deleted
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    outputEditFlag = CEnumDefine.EEditFlag.Registered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    outputEditFlag = CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                    outputEditFlag = CEnumDefine.EEditFlag.Registered
            End Select

            Return outputEditFlag
        End Function
    End Class
End Namespace
