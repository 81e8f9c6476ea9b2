Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V42toV612.Common
''' <summary>
''' Helpers shared by the V42 to V612 converters.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' 編集モードを42のオブジェクトから612のオブジェクトに変換処理を行います
    ''' </summary>
    ''' <param name="objEditFlag">DataObjectV42.Device.Common.CEnumDefine.EEditFlag</param>
    ''' <returns>DataObjectV612.Device.Common.CEnumDefine.EEditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

        ' Each edit flag maps to the V612 member with the same name. A value not listed falls
        ' through the Select, and the function then returns the default (zero) value of the V612
        ' enum.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Remove
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Remove
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Change
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Change
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.EditModeOn
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.EditModeOn
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.EditModeOff
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.EditModeOff
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.All
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.All
        End Select

    End Function


End Class
End Namespace
