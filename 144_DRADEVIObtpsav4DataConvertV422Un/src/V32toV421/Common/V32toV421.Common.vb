' Holds Shared helpers used by the v32-to-v421 converters. GetEditFlag maps an edit-state value
' between the two enum types. ChengeBoolean turns a setting string into a Boolean and treats a
' blank string as False.
Imports ov32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V32toV421.Common

    Public Class CCommon

        ''' <summary>EEditFlag型の変換メソッド</summary>
        ''' <param name="objEditFlag">変換元EEditFlag値</param>
        ''' <returns>変換結果EEditFlag値</returns>
        ''' <remarks>EditFlag型を変換する</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As ov32.CEnumDefine.EEditFlag _
                                       ) As Device.Common.CEnumDefine.EEditFlag

            ' The seven flags are matched by name rather than by number, so the mapping holds even
            ' if the two enums number their members differently. Any other value falls out of the
            ' Select, and the function returns the enum's default value of zero.
            Select Case objEditFlag
                Case ov32.CEnumDefine.EEditFlag.Modified
                    Return Device.Common.CEnumDefine.EEditFlag.Modified
                Case ov32.CEnumDefine.EEditFlag.Appended
                    Return Device.Common.CEnumDefine.EEditFlag.Appended
                Case ov32.CEnumDefine.EEditFlag.Deleted
                    Return Device.Common.CEnumDefine.EEditFlag.Deleted
                Case ov32.CEnumDefine.EEditFlag.Registered
                    Return Device.Common.CEnumDefine.EEditFlag.Registered
                Case ov32.CEnumDefine.EEditFlag.NotRegistered
                    Return Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case ov32.CEnumDefine.EEditFlag.OnError
                    Return Device.Common.CEnumDefine.EEditFlag.OnError
                Case ov32.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>bool型への変換</summary>
        ''' <param name="strParam">変換元値</param>
        ''' <returns>変換結果値</returns>
        ''' <remarks>空白が来る場合の制御を行う</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' A VB string compared with = treats Nothing as equal to "", so Nothing also returns
            ' False here.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text where "0"
                ' gives False and any other number gives True. Any other text throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

    End Class

End Namespace
