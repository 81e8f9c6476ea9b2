' Shared helpers for the V40-to-V521 converters. One maps the V40 edit-flag enum to the V521 enum
' member by member; the other turns V40 string flags into Booleans.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V40toV521.Device.Common.CEnumDefine

Namespace V40toV521.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V40 flag to the V521 member of the same name. A value not listed in the Select
        ''' leaves obj unassigned, so the V521 enum's zero value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim obj As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return obj
        End Function

        ''' <summary>
        ''' Empty text gives False, and VB's = treats a Nothing string as empty, so Nothing also
        ''' gives False. Other text goes through CBool, which accepts "True"/"False" and numeric
        ''' text ("0" gives False, "5" gives True) and throws InvalidCastException on anything else.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
