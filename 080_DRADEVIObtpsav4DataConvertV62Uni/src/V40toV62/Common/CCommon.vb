Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V40toV62.Common
Public Class CCommon

    ''' <summary>
    ''' 編集フラグを変換する
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V40.Device.Common.CEnumDefine.EEditFlag) As V62.Device.Common.CEnumDefine.EEditFlag

        ' Each V40 flag maps to the V62 member of the same name. A value outside these cases falls
        ' through, and the function then returns the V62 enum's zero value.
        Select Case objEditFlag
            Case V40.Device.Common.CEnumDefine.EEditFlag.Add
                Return V62.Device.Common.CEnumDefine.EEditFlag.Add

            Case V40.Device.Common.CEnumDefine.EEditFlag.Delete
                Return V62.Device.Common.CEnumDefine.EEditFlag.Delete

            Case V40.Device.Common.CEnumDefine.EEditFlag.None
                Return V62.Device.Common.CEnumDefine.EEditFlag.None

            Case V40.Device.Common.CEnumDefine.EEditFlag.NoneNotTarget
                Return V62.Device.Common.CEnumDefine.EEditFlag.NoneNotTarget

            Case V40.Device.Common.CEnumDefine.EEditFlag.ReNumber
                Return V62.Device.Common.CEnumDefine.EEditFlag.ReNumber

            Case V40.Device.Common.CEnumDefine.EEditFlag.MakeDefault
                Return V62.Device.Common.CEnumDefine.EEditFlag.MakeDefault

            Case V40.Device.Common.CEnumDefine.EEditFlag.Update
                Return V62.Device.Common.CEnumDefine.EEditFlag.Update

        End Select

    End Function
    ''' <summary>
    ''' An empty string gives False, and so does Nothing, which VB compares equal to "". Otherwise
    ''' CBool accepts "True" or "False" in any case, or numeric text where non-zero is True. Any
    ''' other text throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function

End Class
End Namespace
