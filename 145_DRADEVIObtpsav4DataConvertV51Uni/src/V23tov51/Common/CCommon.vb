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
            ' Each 2.3 flag maps to the 5.1 flag of the same name. A value that matches none of
            ' the seven cases leaves intEdit at the 5.1 enum's zero value.
            Dim intEdit As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OFF
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OFF
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ON
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.ON
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Unknown
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OptionInvalid
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OptionInvalid
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Changed
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Changed
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Add
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                    intEdit = v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Delete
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
            ' An empty string gives False instead of being passed to CBool. In VB a Nothing string
            ' also equals "". Any other text goes to CBool, which accepts "True", "False" or a
            ' number and throws InvalidCastException otherwise.
            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


    End Class

End Namespace
