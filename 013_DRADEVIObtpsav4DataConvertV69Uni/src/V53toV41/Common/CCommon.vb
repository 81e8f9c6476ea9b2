' Maps a V53 edit flag onto the V41 edit flag of the same name, for the converters in this
' namespace.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.Common

Namespace V53toV41.Common
Class CCommon

    ''' <summary>
    ''' 共通編集フラグ変換
    ''' </summary>
    ''' <param name="eSource">移行元編集フラグ(ENUM)</param>
    ''' <returns>移行先編集フラグ(ENUM)</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetEditFlag(ByVal eSource As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
        ' Registered is the starting value, so any V53 flag not listed below comes out as
        ' Registered.
        Dim eTarget As DataObjectV41.Device.Common.CEnumDefine.EEditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered

        ' Appended, Modified, Deleted and Registered each map to the V41 flag of the same name. In
        ' MoveCollection this mapped value is the state an overwritten slot ends up with.
        Select Case eSource
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                eTarget = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                eTarget = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                eTarget = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                eTarget = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                eTarget = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Else
                ' nop
        End Select
        Return eTarget
    End Function

End Class
End Namespace
