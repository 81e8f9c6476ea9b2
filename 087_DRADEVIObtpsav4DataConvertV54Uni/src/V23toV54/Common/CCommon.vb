' Holds small helpers for V23-to-V54 conversion. GetEditFlag maps an edit-state enum value across
' versions, and ChengeBoolean turns a setting string into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV54.Common
    Public Class CCommon
        ''' <summary>
        ''' 更新状態をV23からV54に変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function _
        GetEditFlag(ByVal objEditFlag As V23.Device.Common.CEnumDefine.EEditFlag) _
            As CEnumDefine.EEditFlag

            ' Each V23 flag maps to the V54 member with the same name, so differing underlying
            ' numbers between the two enums do not matter. A value that matches no Case leaves the
            ' function without a Return, so it yields the enum's default, zero.
            Select Case objEditFlag

                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
            End Select
        End Function

        ''' <summary>
        ''' Convert string to boolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks>if strParam is null or empty, return false value</remarks>
        Public Shared Function _
        ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic, comparing a string with "" is also true for Nothing, so both a null
            ' and an empty string give False without any conversion being tried.
            If (strParam = "") Then
                Return False
            End If

            ' CType accepts "True" or "False" in any letter case, and numeric strings where zero
            ' gives False and any other number gives True. For example, "0" gives False and "5"
            ' gives True, while text such as "yes" throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

    End Class
End Namespace
