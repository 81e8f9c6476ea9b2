Imports System

Namespace V23toV34.Common
    Public Class CCommon
        ''' <summary>
        ''' “Flag”のEnumリストを設定する。
        ''' </summary>
        ''' <param name="objEditFlag">Flagアイテム</param>
        ''' <returns>Flagリスト</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            ' An enum set to Nothing holds its zero value. So any V23 flag not listed below maps
            ' to the V34 member whose value is zero, with no error.
            Dim retvalue As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag = Nothing
            ' Flags are matched by member name, not by number. Renumbering either enum does not
            ' change the mapping as long as the names stay the same.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UnUpdate
                    retvalue = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.UnUpdate
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Update
                    retvalue = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Add
                    retvalue = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                    retvalue = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Reset
                    retvalue = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Reset
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Factory
                    retvalue = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Factory
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Multiple
                    retvalue = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Multiple
            End Select
            Return retvalue
        End Function

        ''' <summary>
        ''' Turns a stored setting string into a Boolean.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so both null and empty input return
            ' False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text. For example, "1"
                ' gives True, "0" gives False, and text such as "yes" or " " throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
