' Shared, stateless helpers used by the V322-to-V422 converters. One maps the edit-flag enum
' member by member between the two versions, and the other turns the string flags of the V322
' model into Booleans.
Namespace V322toV422.Common

    ''' <summary>
    ''' 共通クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Matches members by name, so the numeric values of the two enums need not line up. A
        ''' value outside the seven listed cases leaves enmEditFlag at its zero value, which is then
        ''' returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
            Dim enmEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmEditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return enmEditFlag
        End Function

        ''' <summary>
        ''' Visualbasic isListOnデータ変更(String → Boolean）
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing compares equal to "", so both a null and an empty string return False
            ' here rather than reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case, and numeric text where any
            ' non-zero number gives True, for example "0" gives False and "1" gives True. Other
            ' text throws InvalidCastException.
            Return CBool(strParam)
        End Function
    End Class
End Namespace
