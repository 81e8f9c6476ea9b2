#Region "Imports"

Imports v611Object = DRADEVIO.bt.psa.v4.DataObjectV611
Imports v74Object = DRADEVIO.bt.psa.v4.DataObjectV74
Imports v74Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

#End Region

Namespace V611toV74.Common

    ''' <summary>
    ''' Shared helpers for values that exist in both formats.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v611Object.Device.Common.CEnumDefine.EEditFlag) As v74Object.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlagOut As v74Common.CEnumDefine.EEditFlag

            ' Each edit flag maps to the member of the same name. A value not listed here leaves
            ' EditFlagOut unassigned, so the enum's zero value is returned.
            Select Case CType(objEditFlag, v611Object.Device.Common.CEnumDefine.EEditFlag)
                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Add
                    EditFlagOut = v74Common.CEnumDefine.EEditFlag.Add

                Case v611Object.Device.Common.CEnumDefine.EEditFlag.None
                    EditFlagOut = v74Common.CEnumDefine.EEditFlag.None

                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Upd
                    EditFlagOut = v74Common.CEnumDefine.EEditFlag.Upd

                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Del
                    EditFlagOut = v74Common.CEnumDefine.EEditFlag.Del

                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Skip
                    EditFlagOut = v74Common.CEnumDefine.EEditFlag.Skip

                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Mix
                    EditFlagOut = v74Common.CEnumDefine.EEditFlag.Mix

                Case v611Object.Device.Common.CEnumDefine.EEditFlag.Replace
                    EditFlagOut = v74Common.CEnumDefine.EEditFlag.Replace

            End Select

            Return EditFlagOut
        End Function



    End Class

End Namespace
