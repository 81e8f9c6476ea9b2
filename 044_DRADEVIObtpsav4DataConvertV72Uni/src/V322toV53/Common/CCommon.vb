' Shared helpers for the V322-to-V53 conversion. One maps an old edit-flag value to the new
' edit-flag value of the same name. The other turns a text flag into a Boolean, with empty text
' giving False.
Option Strict On

Namespace V322toV53.Common
    Public Class CCommon

#Region "EditFlag Convert"
        ''' <summary>
        ''' 旧EditFlag値から新EditFlagに変換する
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As _
            DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven old members maps to the new member of the same name. Any other
            ' value falls out of the Select, so the function returns the default value of the new
            ' enum type.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
#End Region
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            ' VB's = treats Nothing as equal to "", so a missing string also returns False.
            If (strParam = "") Then
                '情報がない場合、デフォルト値設定
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and numeric text, where
                ' nonzero gives True. Any other text throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function


    End Class
End Namespace
