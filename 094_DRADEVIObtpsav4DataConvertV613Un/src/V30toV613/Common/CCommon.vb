' Shared helpers for the V30-to-V613 converters. One maps a V30 edit flag onto the V613 edit flag
' of the same name. The other turns the string-typed switches of V30 settings into Booleans. Both
' are stateless, and the user-auth conversion calls them for every flag and switch it carries
' over.
Imports DRADEVIO.bt.psa.v4.BackupV613.MfpData
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Dimport

Namespace V30toV613.Common
Public Class CCommon

    '-------------------------------------------------------------------------
    '　機能：Flagに応じたFlag取得
    '　引数：objEditFlag：　編集フラグ
    '　戻値：編集フラグ
    '-------------------------------------------------------------------------
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

        ' Each of the seven V30 flags maps to the V613 member with the same name. A value outside
        ' these cases matches no branch, so no Return runs and the function yields the default
        ' value of the V613 enum.
        Select Case objEditFlag
            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' <summary>
    ''' Convert String to Boolean
    ''' </summary>
    ''' <param name="strParam">String input</param>
    ''' <returns>Boolean Value</returns>
    ''' <remarks>case String="", return false</remarks>

    Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim ret As Boolean
        ' In Visual Basic, comparing Nothing with "" is True, so a missing value also reads as
        ' False instead of reaching CBool.
        If strParam = "" Then
            ret = False
        Else
            ' CBool accepts "True" or "False" in any letter case, and numeric text: "0" gives
            ' False, "1" or "-5" gives True. Any other text makes CBool throw InvalidCastException
            ' to the caller.
            ret = CBool(strParam)
        End If

        Return ret
    End Function

End Class
End Namespace
