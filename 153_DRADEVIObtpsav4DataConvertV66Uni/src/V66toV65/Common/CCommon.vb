' Holds shared helpers that map V66 values onto V65 ones. GetEditFlag translates each listed
' edit-flag member to the V65 member of the same name. ConvertFunctionLimitV66toV65forPrint
' reduces a print limit string to Off, All or BlackOnly. The unqualified EEditFlag comes from the
' V66 import, while the V65 enum is reached through the CenumDefineV65 alias.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine

Imports CenumDefineV65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine

Namespace V66toV65.Common
    ''' <summary>
    ''' V2と共通
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの内容をV65に書き換える
        ''' </summary>
        ''' <param name="objEditFlag">EditFlagV66</param>
        ''' <returns>EditFlagV65</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As CenumDefineV65.EEditFlag

            ' The seven listed members map one to one; any other value leaves the Select without a
            ' Return, so the function yields the V65 enum type's default value, zero.
            Select Case objEditFlag

                Case EEditFlag.Modified
                    Return CenumDefineV65.EEditFlag.Modified
                Case EEditFlag.Appended
                    Return CenumDefineV65.EEditFlag.Appended
                Case EEditFlag.Deleted
                    Return CenumDefineV65.EEditFlag.Deleted
                Case EEditFlag.Registered
                    Return CenumDefineV65.EEditFlag.Registered
                Case EEditFlag.NotRegistered
                    Return CenumDefineV65.EEditFlag.NotRegistered
                Case EEditFlag.OnError
                    Return CenumDefineV65.EEditFlag.OnError
                Case EEditFlag.OnErrorDuplicate
                    Return CenumDefineV65.EEditFlag.OnErrorDuplicate
            End Select

        End Function


        ''' <summary>
        ''' FunctionLimitの変換処理
        ''' </summary>
        ''' <param name="source">変換元の値(EnablePrint)</param>
        ''' <param name="oAppOption">アプリオプションクラスのインスタンス</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV66toV65forPrint(ByVal source As String, _
                                                                    ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            'Offの場合は設定不可
            If "Off".Equals(source) Then
                ' The check is case-sensitive, and Equals on a Nothing source is False, so only
                ' the exact string Off is kept. For example, On becomes All when
                ' BulkFunctionConvertTrueIsColor is True and BlackOnly otherwise.
                Return "Off"
            End If

            'チェックボックス設定により設定を分ける
            If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then

                'オプションオンの場合は無条件でColor設定
                Return "All"
            Else
                'オプションオフの場合はBKに寄せる
                Return "BlackOnly"
            End If

        End Function

    End Class


End Namespace
