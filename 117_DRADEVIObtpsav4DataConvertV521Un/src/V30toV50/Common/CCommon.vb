' Shared helpers for the V3.0 to V5.0 conversion. GetEditFlag maps a V30 edit flag to the V50
' value of the same name, and ChengeBoolean turns the string-typed V30 settings into Booleans for
' the V50 objects.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V30toV50.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps the seven listed members by name, not by their numbers. Any other value leaves the
        ''' Select without a Return, so the function yields the V50 enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' GWは文字列で設定してあるので値を判定してBooleanに設定
        ''' </summary>
        ''' ----------------------------------------------------------------------------
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB compares a Nothing string as equal to "", so Nothing also returns False.
            If strParam = "" Then
                Return False
            Else
                ' Other text goes through VB's implicit String-to-Boolean conversion. "True" and
                ' "False" work in any case, and numeric text counts as True when non-zero ("1"
                ' gives True, "0" gives False). Any other text throws InvalidCastException.
                Return strParam
            End If

        End Function

    End Class

End Namespace
