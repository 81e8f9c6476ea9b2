' Maps an edit-state flag from the V41 enumeration to the same-named member of the V66
' enumeration. The mapping therefore relies on member names, not on underlying numeric values.
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V41toV66.Common
    Public Class CCommon
        ''' <summary>DataObjectV41=>DataObjectV66 オブジェクト型の列挙定数の変換
        ''' </summary>
        ''' <param name="objEditFlag">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクトの値</returns>
        ''' <remarks>
        ''' 共通仕様の定数定義を使用するフィールドを持つオブジェクト
        ''' CDeviceHardInfo,CSwitchedAppInfo,CSwitchedPowerSave,CTime,
        ''' CDeviceDateTime,CTimeAccessValue,CWeeklyTimerSetting
        ''' </remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V41.Device.Common.CEnumDefine.EEditFlag) _
        As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            ' Example: V41 Deleted yields V66 Deleted, whatever numbers either enum assigns. A
            ' value outside the seven listed members reaches Case Else, which has no Return. The
            ' function then ends and yields the default value of the V66 enum type.
            Select Case objEditFlag
                Case V41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
            End Select
        End Function
    End Class
End Namespace
