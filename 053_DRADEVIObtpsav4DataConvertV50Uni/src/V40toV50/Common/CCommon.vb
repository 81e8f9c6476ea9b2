' Shared helpers for the V40 to V50 converters. GetEditFlag translates an edit-state enum value
' between the two object models by member name. ChengeBoolean turns the V40 string flags into the
' Booleans that the V50 objects hold.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V40toV50.Common
    ''' <summary>
    ''' 共通処理
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' EditFlag値をコンバート
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            'EeditFlag値にdevSetEditFlagがセットされている為、コンバート
            Dim enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V40 members maps to the V50 member of the same name. A value
            ' outside these seven skips every Case and reaches the final Return, where enmEditFlag
            ' was never assigned and so holds the enum's default value, zero.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return enmEditFlag
        End Function

        ''' <summary>
        ''' String→Boolean変換
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim RetVal As Boolean = False
            ' An empty string gives False, and so does Nothing, because VB string equality treats
            ' Nothing as "". Any other text goes to CBool: "True" or "False" in any letter case,
            ' and numeric strings, are accepted, so "0" gives False and "5" gives True. Text such
            ' as "yes" throws InvalidCastException.
            If strParam = "" Then
                RetVal = False
            Else
                RetVal = CBool(strParam)
            End If

            Return RetVal
        End Function

    End Class
End Namespace
