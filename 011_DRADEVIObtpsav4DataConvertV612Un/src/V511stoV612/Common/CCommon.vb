Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine
Imports ConvertEditFlag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V511stoV612.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag to the member of the same name. A value matching no Case falls out
        ''' of the Select, and the function then returns the default of the return enum, 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As ConvertEditFlag.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Add
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Add
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Delete
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Edit
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Move
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Move
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Grupe
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Grupe
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Entry
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Entry
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.EntryGrupe
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.EntryGrupe
            End Select
        End Function
    End Class
End Namespace
