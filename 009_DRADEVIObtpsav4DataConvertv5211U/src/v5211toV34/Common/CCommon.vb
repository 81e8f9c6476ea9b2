' Maps an edit-state value of the V5211 data model to the V34 value of the same name. Each case
' returns directly, so the mapping goes by member name and not by numeric value. This keeps it
' correct even if the two enums number their members differently.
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
            ' Each of the seven named V5211 values has its own case. Any other value falls through
            ' End Select without a Return, and the function then yields the default of the V34
            ' enum type, which is its zero value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError

                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate


            End Select

        End Function

    End Class

End Namespace
