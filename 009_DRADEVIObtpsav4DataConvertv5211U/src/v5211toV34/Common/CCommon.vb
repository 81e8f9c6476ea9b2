Namespace v5211toV34.Common

    ' =============================================================================
    ' namespace    : DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV34.Common
    ' class        : CCommon
    ' 
    ' <retrun>
    ' 項目単位で再利用されるクラス 群
    ' </summary>
    ' </remarks>
    ' =============================================================================
    Public Class CCommon

        ' -----------------------------------------------------------
        ' Eenum : EEditFlag
        ' Abstract : 編集フラグ
        ' -----------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            ' Each value maps to the member of the same name in the V34 enum, not to the same
            ' number. A value with no Case falls out of the Select, and the function then returns
            ' the V34 enum's default (zero) value without an error.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NoEdit

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Overwrite
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Overwrite

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Clear
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Clear

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.SameAdd
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.SameAdd

                ' Standbye is spelled this way in both enums, so the names must stay matched on
                ' both sides.
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Standbye
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Standbye

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Disable
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Disable

            End Select

        End Function

    End Class

End Namespace
