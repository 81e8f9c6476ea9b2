' Provides two shared helpers for v2.3 to v5.3 conversion. GetEditFlag maps a v2.3 edit flag to
' the v5.3 flag of the same name right here, without a v3.0 step, and ChengeBoolean turns a
' setting string into a Boolean.
Option Strict Off
Option Explicit On
Namespace V23toV53.Common

    ''' <summary>
    ''' 共通Convert
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlag変換
        ''' </summary>
        ''' <param name="objEditFlag">設定種別</param>
        ''' <returns>変換後設定種別</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' This variable is never assigned, so it keeps the default value of the v5.3 EEditFlag
            ' enum, which is zero.
            Dim EditFlagReturn As bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Flags are matched by member name: v2.3 Deleted returns v5.3 Deleted, for example,
            ' whatever numbers the two enums use underneath.
            Select Case objEditFlag
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a value outside the seven cases above, which then gets the zero
            ' value of the v5.3 EEditFlag.
            Return EditFlagReturn

        End Function

        ''' <summary>
        ''' 数字の場合、文字列から論理型に変換します。
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' An empty string and Nothing, which VB compares as equal to "", both give False.
            If strParam = "" Then
                Return False
            Else
                ' CBool reads numbers and True/False text: "0" gives False, "-1" or "5" gives
                ' True, and text such as "abc" throws InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

    End Class

End Namespace
