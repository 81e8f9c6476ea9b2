Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V30toV53.Common
    ''' <summary>
    ''' Class CCommon
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' フラグ取得
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ情報（V30）</param>
        ''' <returns>編集フラグ情報（V53）</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V30 flag to the V53 flag of the same name. A value outside these seven
            ' falls through, and the function returns the V53 enum's zero value.
            Select Case objEditFlag
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.None
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Omitted
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Omitted
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modify
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Cancel
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Cancel
                Case psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Field
                    Return psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Field
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Nothing also compares equal to "" in Visual Basic, so both give False instead of an
            ' exception.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any case, and numeric text: "0" is False and "5"
            ' is True. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function
    End Class
End Namespace
