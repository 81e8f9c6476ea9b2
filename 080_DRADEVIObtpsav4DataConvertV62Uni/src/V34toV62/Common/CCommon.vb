Namespace V34toV62.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V34 flag to the V62 member of the same name. Any other value reaches Return
    ''' Nothing, which gives the V62 enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Del
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Del
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Mod
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Mod
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.ToMod
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ToMod
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.ToDel
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.ToDel
            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Invalid
                Return DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Invalid
            Case Else
                ' Ignore
        End Select
        Return Nothing

    End Function
    ''' <summary>
    ''' An empty string or Nothing gives False. Other text goes through VB's implicit
    ''' String-to-Boolean conversion: "True"/"False" in any case, numeric text as nonzero. Anything
    ''' else throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        End If

        Return strParam

    End Function
End Class
End Namespace
