Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V611toV612.Common
    Public Class CCommon


        ''' <summary>
        ''' Maps by member name, not by numeric value, so differing underlying numbers between the
        ''' two enums do not matter. A value not listed falls through, and the function then returns
        ''' the V612 enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.OutputSuccess
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OutputSuccess
                Case CEnumDefine.EEditFlag.None
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None
                Case CEnumDefine.EEditFlag.Add
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.Replace
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Replace
                Case CEnumDefine.EEditFlag.Update
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Update
                Case CEnumDefine.EEditFlag.IndexChange
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.IndexChange
                Case CEnumDefine.EEditFlag.Delete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete
            End Select

        End Function

    End Class
End Namespace
