' Maps the V41 edit-flag enumeration onto the V42 one, so the conversion classes can carry an
' item's edit state across versions. A single shared function does the work and keeps no state, so
' it can be called at any point in a conversion.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V41toV42.Common
Namespace V41toV42.Common

    ''' <summary>
    ''' 編集フラグ変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            ' Each V41 value is matched by name to the V42 member with the same name: Modified
            ' goes to Modified and Registered goes to Registered. A value that matches no Case
            ' leaves the Select with no Return, so the function gives back the V42 enum's default
            ' (zero) value.
            Select Case (objEditFlag)
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function

    End Class

End Namespace
