' Provides two stateless helpers for the V23-to-V40 conversion. One maps the edit-state enum from
' V23 to V40; the other turns a stored string into a Boolean. Since they share nothing, any
' converter can call them in any order.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V23toV40.Common
    ''' --------------------------------------------------------------
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[Administrator]	2011/03/29	V41 Create
    ''' </history>
    ''' --------------------------------------------------------------
Public Class CCommon

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' EditFlagのEnumを設定するメソッド
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	[Administrator]	2011/02/24	V40 Create
    ''' </history>
    ''' --------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Values are matched by member name, not by number, so the numeric values may differ
        ' between the two enum versions. A value outside these seven cases falls through to End
        ' Function, which then returns the default (zero) value of the V40 enum.
        Select Case objEditFlag
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' 値を変換する
    ''' </summary>
    ''' <param name="strParam">変換する値</param>
    ''' <returns>変換値</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2011/03/29	V40 Create
    ''' </history>
    ''' --------------------------------------------------------------
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In VB string comparison Nothing equals "", so both a missing and an empty string return
        ' False here without reaching CBool.
        If (strParam = "") Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any letter case, and numeric text, so "1" gives
            ' True and "0" gives False. Any other text, such as "abc", raises
            ' InvalidCastException, which is not caught here.
            Return (CBool(strParam))
        End If
    End Function

End Class
End Namespace
