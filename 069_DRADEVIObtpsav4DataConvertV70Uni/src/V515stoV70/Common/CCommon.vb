Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4

Namespace V515stoV70.Common

    ''' <summary>
    ''' Maps edit flags from the V515s model to the V70 model by matching member name, so every
    ''' member listed must exist in both enums.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag

            Dim _DataObjectV300EditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag

            ' A value that matches no case leaves the local at its default, so the V70 enum's zero
            ' value is returned.
            Select Case objEditFlag
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.None
                    _DataObjectV300EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Add
                    _DataObjectV300EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modify
                    _DataObjectV300EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Delete
                    _DataObjectV300EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Recreate
                    _DataObjectV300EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Recreate
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Arranged
                    _DataObjectV300EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Arranged
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Reserve
                    _DataObjectV300EditFlag = DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Reserve
            End Select

            GetEditFlag = _DataObjectV300EditFlag

        End Function


    End Class

End Namespace
