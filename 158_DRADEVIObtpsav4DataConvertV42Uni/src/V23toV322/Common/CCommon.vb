' Holds shared helpers for the V23-to-V322 conversion: one maps the edit-state enum between the
' two models, and one turns setting strings into Boolean values.
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V23toV322.Common
''' <summary>
''' CommonクラスをUnity→V322変換する
''' </summary>
Public Class CCommon

#Region " Converts "

    ''' <summary>
    ''' EEditFlagの数値を別クラスの数値に変更する
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        ' Left unassigned when no case matches, so an unknown input flag comes back as the V322
        ' enum's default value rather than raising an error.
        Dim tmpEditFlag As V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        ' Flags are matched by member name, not by numeric value, so the two enums may number
        ' their members differently; for example, V23 Deleted always becomes V322 Deleted.
        Select Case objEditFlag
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                tmpEditFlag = V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                tmpEditFlag = V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                tmpEditFlag = V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                tmpEditFlag = V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                tmpEditFlag = V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                tmpEditFlag = V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                tmpEditFlag = V4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' One of the seven mapped flags, or the default value when the input matched none of them.
        Return tmpEditFlag

    End Function

#End Region

#Region " Creates "

    ''' <summary>
    ''' Boolean型に変更します
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' The name ChengeBoolean is used as it stands by callers, so renaming it would break them.
        Dim createBoolean As Boolean

        ' In VB string comparison Nothing equals "", so both a null and an empty string give False
        ' instead of reaching CBool.
        If strParam = "" Then
            createBoolean = False
        Else
            ' CBool accepts "True" or "False" in any case and numeric text, so "1" gives True and
            ' "0" gives False, while text such as "yes" throws InvalidCastException.
            createBoolean = CBool(strParam)
        End If

        Return createBoolean

    End Function

#End Region

End Class

End Namespace
