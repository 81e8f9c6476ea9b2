Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V54toV61.Common
    ''' <summary>
    ''' Shared helpers for values common to several V54-to-V61 conversions.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V54 edit flag to the V61 flag of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V54.Device.Common.CEnumDefine.EEditFlag) As V61.Device.Common.CEnumDefine.EEditFlag

            Dim iEditFlag As V61.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case V54.Device.Common.CEnumDefine.EEditFlag.INSERT
                    Return V61.Device.Common.CEnumDefine.EEditFlag.INSERT

                Case V54.Device.Common.CEnumDefine.EEditFlag.NOTUSING
                    Return V61.Device.Common.CEnumDefine.EEditFlag.NOTUSING

                Case V54.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    Return V61.Device.Common.CEnumDefine.EEditFlag.UPDATE

                Case V54.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return V61.Device.Common.CEnumDefine.EEditFlag.DELETE

                Case V54.Device.Common.CEnumDefine.EEditFlag.MULTI_INSERT_1
                    Return V61.Device.Common.CEnumDefine.EEditFlag.MULTI_INSERT_1

                Case V54.Device.Common.CEnumDefine.EEditFlag.MULTI_INSERT_2
                    Return V61.Device.Common.CEnumDefine.EEditFlag.MULTI_INSERT_2

                Case V54.Device.Common.CEnumDefine.EEditFlag.MULTI_INSERT_3
                    Return V61.Device.Common.CEnumDefine.EEditFlag.MULTI_INSERT_3

            End Select

            ' A value not listed above returns iEditFlag unassigned, which is the V61 enum member
            ' whose value is 0.
            Return iEditFlag
        End Function

    End Class

End Namespace
