' Helpers shared by the V66-to-V62 converters. One translates an edit-state flag between the two
' enum types. The other normalises a print function-limit string for the bulk Color/Function
' conversion, using a color option from the application settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Namespace V66toV62.Common
Public Class CCommon
    ''' <summary>
    ''' 編集状態をV66からV62に変換する
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV62.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed V66 values maps to the V62 member of the same name. Any other
        ' value falls out of the Select, and the function then returns the V62 enum's default
        ' value.
        Select Case objEditFlag
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ' ↓↓↓ EX 追加開始(12423) 
    Public Shared Function ConvertFunctionLimitV66toV62forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        ' Color/Function束ね処理に必要な処理 
        ' 機能制限で、V66からV62にコンバートされたときに、FunctionLimit.EnablePrint2 が、  
        ' カラーの場合はAllが設定され、白黒の場合はBlackOnlyが設定されるようになっているが、  
        ' V66と違って束ね処理の場合は、Auth mode 入力用設定ファイルに来ている１つのviewは、  
        ' 白黒にすべき or Allにすべき であるため、設定内容を統一する 
        ' なお、V66からV62へのコンバート処理は、束ねに対してだけではなく、V66→V62の機能自体が  
        ' 使用されるので、束ねの時に検出される状態のみを制限する→Not Off なら "All" 

        If "Off".Equals(source) Then Return "Off"
        ' This line is reached for any source other than exactly "Off"; String.Equals is
        ' case-sensitive, so "off" or Nothing also land here. The result is "All" when
        ' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example, source
        ' "BlackOnly" with the color option set returns "All".
        Return IIf(oAppOption.BulkFunctionConvertTrueIsColor, "All", "BlackOnly")

    End Function
    ' ↑↑↑ EX 追加終了(12423) 

End Class
End Namespace
