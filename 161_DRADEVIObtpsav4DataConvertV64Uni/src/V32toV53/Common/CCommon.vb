' Holds two shared helpers that the V32-to-V53 converters call for values that need more than a
' plain copy. GetEditFlag maps the edit-state enum by name between the two versions. ChengeBoolean
' turns the string-typed flags of V32 objects into Booleans, treating an empty string as False.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V32toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集状態フラグ変換処理
        ''' </summary>
        ''' <param name="objEditFlag">変換元設定</param>
        ''' <returns>変換後設定</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Maps the seven named states one to one by name, so Modified becomes Modified and
            ' OnErrorDuplicate becomes OnErrorDuplicate.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    ' Any unlisted value falls here. For an enum return type, Nothing yields the
                    ' enum's zero value rather than a null.
                    Return Nothing
            End Select

        End Function

        ''' <summary>
        ''' Converts a V32 string flag to Boolean. Callers throughout the auth conversion use it on
        ''' fields such as EnablePrint and LimitOn.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so both Nothing and "" return False
            ' without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True"/"False" in any letter case and numeric text. For example,
                ' "1" gives True and "0" gives False. Text it cannot parse, such as "abc", throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
