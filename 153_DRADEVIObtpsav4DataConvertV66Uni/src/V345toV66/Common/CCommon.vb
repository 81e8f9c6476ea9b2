Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine

Namespace V345toV66.Common

    Public Class CCommon
        ''' <summary>
        ''' Maps each flag by member name rather than casting, so the result does not rely on how
        ''' the two enums number their members. A value not listed here reaches End Function and
        ''' yields the V66 enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case EEditFlag.Updatedata
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Updatedata

                Case EEditFlag.Invalid
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Invalid

                Case EEditFlag.Create
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Create

                Case EEditFlag.NewInvalid
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NewInvalid

                Case EEditFlag.NewDelete
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NewDelete

                Case EEditFlag.Delete
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Case EEditFlag.UpdateDataInvalid
                    Return v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UpdateDataInvalid
            End Select
        End Function
    End Class
End Namespace
