Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V515stoV74.Common
    ''' <summary>
    ''' 共通クラス
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' EditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag">変換前EditFlag</param>
        ''' <returns>変換後EditFlag</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' There is no Case Else. A value outside the seven listed returns this variable's
            ' default, the enum's zero value, instead of failing.
            Dim objV7EditFlag As CEnumDefine.EEditFlag
            ' Values are matched by member name, so differing underlying numbers between the two
            ' enums do not matter.
            Select Case objEditFlag
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Add
                    objV7EditFlag = CEnumDefine.EEditFlag.Add
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Non
                    objV7EditFlag = CEnumDefine.EEditFlag.Non
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Update
                    objV7EditFlag = CEnumDefine.EEditFlag.Update
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Lock
                    objV7EditFlag = CEnumDefine.EEditFlag.Lock
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.UnLock
                    objV7EditFlag = CEnumDefine.EEditFlag.UnLock
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Delete
                    objV7EditFlag = CEnumDefine.EEditFlag.Delete
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Amend
                    objV7EditFlag = CEnumDefine.EEditFlag.Amend
            End Select
            Return objV7EditFlag
        End Function
    End Class
End Namespace
