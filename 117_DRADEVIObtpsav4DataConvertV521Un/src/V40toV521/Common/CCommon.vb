Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V40toV521.Device.Common.CEnumDefine

Namespace V40toV521.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V40 edit flag to the V521 member of the same name. A value with no case
        ''' returns the V521 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim obj As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Add
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.All_Delete
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.All_Delete
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.All_Initilize
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.All_Initilize
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Create
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Create
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.All_Set
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.All_Set
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Update
                    obj = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Update
            End Select
            Return obj
        End Function

        ''' <summary>
        ''' Empty text gives False. Because VB treats Nothing as equal to an empty string, Nothing
        ''' also gives False. Other text goes through CBool, so "True", "False" or numbers convert
        ''' and anything else throws.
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
