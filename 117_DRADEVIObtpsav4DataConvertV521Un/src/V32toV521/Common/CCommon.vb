Namespace V32toV521.Common
''' <summary>
''' Helpers shared by the V32 to V521 converters.
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' 編集フラグ変換
    ''' </summary>
    ''' <param name="objEditFlag">変換元の編集フラグ</param>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        Dim rtnFlag As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        ' Each V32 flag maps to the V521 member of the same name. A value not listed returns the
        ' enum's zero value.
        Select Case objEditFlag
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Create
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Create
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Delete
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.None
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.None
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Update
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Update
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.UpdateWithoutHash
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.UpdateWithoutHash
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.UpdateDBImage
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.UpdateDBImage
            Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.DeleteDBImage
                rtnFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DeleteDBImage

        End Select

        Return rtnFlag
    End Function

    ''' <summary>
    ''' 型変更
    ''' </summary>
    ''' <param name="strParam">変換する文字列</param>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim blnRtn As Boolean

        ' In VB, Nothing compares equal to "", so both a missing and an empty string become False.
        If strParam = "" Then
            blnRtn = False
        Else
            ' CBool accepts "True"/"False" in any case and numeric text ("0" gives False, "1"
            ' gives True). Any other text throws InvalidCastException.
            blnRtn = CBool(strParam)
        End If

        Return blnRtn
    End Function
End Class
End Namespace
