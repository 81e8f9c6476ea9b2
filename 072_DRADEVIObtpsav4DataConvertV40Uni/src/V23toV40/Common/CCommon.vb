' Holds shared helpers for V23-to-V40 conversion: mapping the edit-state enum between versions,
' and turning strings into Booleans.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace V23toV40.Common
Public Class CCommon

    ''' <summary>　
    ''' EditFlag返す
    ''' </summary>
    ''' <param name="objEditFlag">入口パラメータ 1つのEditFlagデータ</param>
    ''' <returns>戻って EditFlag変換結果 returnValue</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Dim returnValue As v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven V23 edit flags maps to the V40 member with the same name. The Case
        ' labels resolve CEnumDefine to the V23 type through the Device.Common import.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Appended
                returnValue = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Deleted
                returnValue = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Modified
                returnValue = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Registered
                returnValue = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.NotRegistered
                returnValue = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case CEnumDefine.EEditFlag.OnErrorDuplicate
                returnValue = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case CEnumDefine.EEditFlag.OnError
                returnValue = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
        End Select
        ' A value that matches no Case leaves returnValue at its default, which is the V40 enum's
        ' zero value.
        Return returnValue
    End Function
    ''' <summary>
    ''' 変換bool.
    ''' </summary>
    ''' <param name="strParam">変換するstring.</param>
    ''' <returns>戻って変換したbool</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim returnValue As Boolean

        ' An empty string, or Nothing (which VB's = treats as equal to ""), gives False without
        ' calling CBool.
        If (strParam = "") Then
            returnValue = False
        Else
            ' CBool accepts "True" and "False" in any case, and numeric text, where zero is False
            ' and any other number is True, so "0" gives False and "5" gives True. Any other text
            ' throws an InvalidCastException.
            returnValue = CBool(strParam)
        End If

        Return returnValue
    End Function

End Class
End Namespace
