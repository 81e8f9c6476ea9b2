Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V23toV53.Common
    ''' <summary>
    ''' 変換処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグを変換する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V23Object.CEnumDefine.EEditFlag) As V53Object.CEnumDefine.EEditFlag
            ' Each V23 edit flag maps to the V53 flag of the same name. A value with no Case
            ' leaves Result at the enum's zero value, so any new V23 flag needs its own Case to
            ' keep its meaning.
            Dim Result As V53Object.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V23Object.CEnumDefine.EEditFlag.Edit
                    Result = V53Object.CEnumDefine.EEditFlag.Edit
                Case V23Object.CEnumDefine.EEditFlag.None
                    Result = V53Object.CEnumDefine.EEditFlag.None
                Case V23Object.CEnumDefine.EEditFlag.Add
                    Result = V53Object.CEnumDefine.EEditFlag.Add
                Case V23Object.CEnumDefine.EEditFlag.Delete
                    Result = V53Object.CEnumDefine.EEditFlag.Delete
                Case V23Object.CEnumDefine.EEditFlag.Copy
                    Result = V53Object.CEnumDefine.EEditFlag.Copy
                Case V23Object.CEnumDefine.EEditFlag.Move
                    Result = V53Object.CEnumDefine.EEditFlag.Move
                Case V23Object.CEnumDefine.EEditFlag.Reset
                    Result = V53Object.CEnumDefine.EEditFlag.Reset
            End Select

            Return Result
        End Function

        ''' <summary>
        ''' 文字列からBooleanに変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim Result As Boolean = False
            ' An empty string gives False without calling CBool, and so does Nothing, because VB
            ' compares Nothing equal to "". Otherwise CBool accepts "True" or "False" in any case,
            ' or a number where 0 is False and any other number is True. Any other text throws
            ' InvalidCastException.
            If strParam = "" Then
                Result = False
            Else
                Result = CBool(strParam)
            End If

            Return Result
        End Function
    End Class
End Namespace
