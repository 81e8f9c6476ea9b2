' Shared helpers for the v3 to v66 conversion. One maps the v3 edit-flag enumeration onto the v66
' one, and the other turns the string flags of v3 objects into Boolean values. CAuthSetting calls
' both for the flags it converts.
Namespace V30toV66.Common
    Public Class CCommon

        '*****************************************************************************
        '機能： 編集フラグ情報を変換します。
        '
        '返り値：変換後編集フラグ
        '引数: objEditFlag - 変換前編集フラグ
        '
        '備考:
        '*****************************************************************************
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag

            ' The variable starts at the enumeration's default value, and that value is returned
            ' when the v3 flag matches none of the cases below.
            Dim enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            '編集フラグの変換を行います
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

            Return enmEditFlag

        End Function

        '*****************************************************************************
        '機能： 0or1チェックをし、判定します
        '
        '返り値：判定結果
        '引数: 判定したい値
        '
        '備考:
        '*****************************************************************************
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' An empty string gives False instead of letting CBool throw. Nothing gives False too,
            ' because VB compares Nothing equal to "".
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case, and also numeric text, where
            ' zero is False and any other number is True. So "1" gives True and "0" gives False;
            ' any other text throws InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
