Imports DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V53toV345.Common
    Public Class CCommon
#Region "EEditFlagをコンバートする"
        ''' ========================================================================
        ''' <summary>
        ''' EEditFlagをコンバートする
        ''' </summary>
        ''' <param name="objEditFlag">コンバート対象の編集フラグ</param>
        ''' <returns>コンバートした後の編集フラグ</returns>
        ''' <remarks></remarks>
        ''' ========================================================================
        Public Shared Function GetEditFlag(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' Each V53 member maps to the V345 member of the same name, not to the same numeric
            ' value. A value with no Case here falls out of the Select. The function then returns
            ' Nothing, which for an enum is its zero value.
            Select Case objEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add
                Case Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None

                Case Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Changed
                Case Device.Common.CEnumDefine.EEditFlag.Reloaded
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Reloaded
                Case Device.Common.CEnumDefine.EEditFlag.DiffrentChanged
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DiffrentChanged
                Case Device.Common.CEnumDefine.EEditFlag.IndirectReferenceCheckBox
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.IndirectReferenceCheckBox
                Case Device.Common.CEnumDefine.EEditFlag.IndirectReferenceText
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.IndirectReferenceText

            End Select
        End Function

#End Region

    End Class
End Namespace
