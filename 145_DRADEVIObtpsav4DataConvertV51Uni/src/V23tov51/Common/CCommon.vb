' Small shared helpers for the v2.3 to v5.1 conversion: one maps the edit-state enum between the
' two models, the other turns a stored string into a Boolean. Both are stateless functions.
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports v3 = DRADEVIO.bt.psa.v3
Imports v2 = DRADEVIO.bt.psa.v2

Namespace V23tov51.Common
    'バージョン情報取得関連
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            Dim intEdit As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven v2.3 edit flags maps to the v5.1 member of the same name. A value
            ' that matches no case leaves intEdit at its default, the v5.1 enum value numbered
            ' zero, so unknown input is not rejected.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return intEdit
        End Function

        ''' <summary>
        ''' チェックボックスに対する改行コードの追加
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so both Nothing and an
            ' empty string give False.
            If (strParam = "") Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text where "0"
                ' gives False and "1" or "-1" gives True. Any other text, such as "yes", throws an
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function


    End Class

End Namespace
