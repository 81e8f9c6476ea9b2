' Shared helpers for the V34-to-V53 conversion. One maps an edit flag from the V34 enum to the V53
' member of the same name. The other turns V34 text flags into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.Common
    Public Class CCommon

        '編集フラグの変換
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed V34 flags maps to its same-named V53 member. Any other
            ' value falls through to Return Nothing, which for an enum gives its zero value.
            Select Case (objEditFlag)
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return Nothing
        End Function

        'Boolean型に変換する
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text gives False, and so does Nothing, because VB compares Nothing as equal to
            ' an empty string. Other text goes through CBool, so "True" or "1" gives True and
            ' "False" or "0" gives False. Text that is neither Boolean nor numeric throws
            ' InvalidCastException.
            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
