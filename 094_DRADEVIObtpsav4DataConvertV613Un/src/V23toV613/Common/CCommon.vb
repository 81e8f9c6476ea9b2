#Region " Namespace Imports "
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

#End Region

Namespace V23toV613.Common


    ''' <summary>
    ''' データタイプを変換するクラス
    ''' </summary>
    ''' <remarks>Ver4.1.0</remarks>
    Public Class CCommon

        ''' <summary>
        ''' 新編集フラグ
        ''' </summary>
        ''' <param name="objEditFlag">novel flag</param>
        ''' <returns>結果が取得されたオブジェクト</returns>
        ''' <remarks>Ver4.1.0</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            ' There is no Case Else, so a value not listed here leaves the Select and the function
            ' returns the target enum's default value, zero.
            Select Case objEditFlag

                Case Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add

                Case Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete

                Case Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edit

                Case Device.Common.CEnumDefine.EEditFlag.LineNumberMoved
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.LineNumberMoved

                Case Device.Common.CEnumDefine.EEditFlag.LineNumberChanged
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.LineNumberChanged

                Case Device.Common.CEnumDefine.EEditFlag.NoChange
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NoChange

                Case Device.Common.CEnumDefine.EEditFlag.NotDefined
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotDefined

            End Select

        End Function

        ''' <summary>
        ''' object to boolean
        ''' </summary>
        ''' <param name="strParam">string param</param>
        ''' <returns>return</returns>
        ''' <remarks>add Ver.3.0</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Checked first because CType("", Boolean) throws InvalidCastException. A Nothing
            ' string also equals "" in Visual Basic, so it returns False too.
            If strParam = "" Then
                Return False
            Else
                ' Accepts "True" or "False" in any letter case, and numeric text such as "0" gives
                ' False and "1" gives True. Any other text throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
