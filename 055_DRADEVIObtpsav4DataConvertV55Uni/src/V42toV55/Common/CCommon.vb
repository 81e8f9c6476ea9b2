Namespace V42toV55.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag by member name, so the underlying numbers of the two enums may
        ''' differ. A value not listed falls out of the Select, and the function then returns the
        ''' default value of the V55 enum. New V42 members need a Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Copy
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.CreateRestrictNumber
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CreateRestrictNumber
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.CreateTargetNumber
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CreateTargetNumber
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.CreateUnrestrictNumber
                    Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CreateUnrestrictNumber
            End Select
        End Function

    End Class
End Namespace
