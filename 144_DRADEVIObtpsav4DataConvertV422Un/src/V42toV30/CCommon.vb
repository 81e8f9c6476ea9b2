Imports System.Runtime.InteropServices

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V42toV30
    Namespace Common

        ''' <summary>
        ''' Maps edit flags from the V42 enum to the V30 enum member by member, by name, so the
        ''' mapping holds even if the two enums give the same name different numeric values.
        ''' </summary>
        Public Class CCommon

            Public Shared Function GetEditFlag( _
                        ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag _
                       ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
                Dim EditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
                ' Only ADD, NONE, DELETE, COUNTERCLCR, MOVEINDEX, ADMIN_ADDUSER and ADMIN_DELUSER
                ' are matched. Any other input raises no error. EditFlag keeps its default, the
                ' V30 enum's zero value, and that is returned.
                Select Case objEditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ADD
                        EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ADD
                    Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NONE
                        EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NONE
                    Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.DELETE
                        EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.COUNTERCLCR
                        EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.COUNTERCLCR
                    Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.MOVEINDEX
                        EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.MOVEINDEX
                    Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ADMIN_ADDUSER
                        EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ADMIN_ADDUSER
                    Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.ADMIN_DELUSER
                        EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ADMIN_DELUSER
                End Select
                Return EditFlag
            End Function

        End Class
    End Namespace
End Namespace
