Imports KOAXCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V52toV422.Common

    Public Class CCommon

        ''' <summary>
        ''' EditFlagを取得する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks></remarks>

        Public Shared Function GetEditFlag(ByVal objEditFlag As KOAXCommon.CEnumDefine.EEditFlag) As KOAXCommon.CEnumDefine.EEditFlag

            ' A value not listed here falls out of the Select. The function then returns the
            ' enum's default, the member whose value is zero, rather than throwing.
            Select Case objEditFlag

                Case KOAXCommon.CEnumDefine.EEditFlag.Add

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Add

                Case KOAXCommon.CEnumDefine.EEditFlag.Check

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Check

                Case KOAXCommon.CEnumDefine.EEditFlag.CheckEdit

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.CheckEdit

                Case KOAXCommon.CEnumDefine.EEditFlag.Copy

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Copy

                Case KOAXCommon.CEnumDefine.EEditFlag.Delete

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete

                Case KOAXCommon.CEnumDefine.EEditFlag.Edit

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Edit

                Case KOAXCommon.CEnumDefine.EEditFlag.Nothing

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Nothing

            End Select

        End Function

    End Class

End Namespace
