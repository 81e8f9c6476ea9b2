' Converts common V2.3 values for V5.3: edit flags are mapped case by case and strings are turned
' into Booleans, both locally without the V3.0 layer.
Imports KM0 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KM = DRADEVIO.bt.psa.v4.DataObjectV53
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV53.Common

    ''' <summary>
    ''' 各種列舉体
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlag定数を変換
        ''' </summary>
        ''' <param name="objEditFlag">変換対象の値</param>
        ''' <returns>EditFlag定数</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As KOM.Device.Common.CEnumDefine.EEditFlag) As KM.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so any input not matched below returns the enum's default, the
            ' member whose underlying value is 0 if one exists.
            Dim ret As KM.Device.Common.CEnumDefine.EEditFlag
            ' Members are mapped by name, so each of the seven listed flags keeps its meaning even
            ' if the two enums number them differently.
            Select Case objEditFlag
                Case KOM.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return KM.Device.Common.CEnumDefine.EEditFlag.Modified
                Case KOM.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return KM.Device.Common.CEnumDefine.EEditFlag.Appended
                Case KOM.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return KM.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case KOM.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return KM.Device.Common.CEnumDefine.EEditFlag.Registered
                Case KOM.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return KM.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case KOM.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return KM.Device.Common.CEnumDefine.EEditFlag.OnError
                Case KOM.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return KM.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return ret
        End Function

        ''' <summary>
        ''' 文字列をブール値に変換
        ''' </summary>
        ''' <param name="strParam">変換対象</param>
        ''' <returns>変換値</returns>
        ''' <remarks>null文字列の場合はFalse、以外は文字列のTrue判定に基づく</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing compares equal to an empty string in Visual Basic, so both give False
            ' without calling CBool.
            If strParam = "" Then
                Return False
            End If
            ' Accepts True/False in any case or numeric text such as "0" (False) and "1" (True);
            ' other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class

End Namespace
