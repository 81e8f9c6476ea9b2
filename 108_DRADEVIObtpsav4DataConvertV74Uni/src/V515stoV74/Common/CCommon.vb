' Translates v5.15s edit flags, which mark a record as modified, appended, deleted and so on, into
' the v7.4 enum member of the same name.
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
            ' This variable is never assigned. A source value matched by none of the cases falls
            ' through and returns the default (zero) value of the v7.4 enum.
            Dim objV7EditFlag As CEnumDefine.EEditFlag
            ' Each case maps a member to the identically named member rather than by numeric
            ' value, so the mapping holds even if the two enums number their members differently.
            Select Case objEditFlag
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objV7EditFlag
        End Function
    End Class
End Namespace
