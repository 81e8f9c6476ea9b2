Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports V53Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V401Device = DRADEVIO.bt.psa.v4.DataObjectV401.Device

Namespace V401toV53.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V401 edit flag to the V53 member of the same name. A value outside the listed
    ''' cases falls out of the Select, and the function then returns the default for the enum type,
    ''' which is its zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V401Device.Common.CEnumDefine.EEditFlag) As V53Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag

            Case V401Device.Common.CEnumDefine.EEditFlag.Delete
                Return V53Device.Common.CEnumDefine.EEditFlag.Delete

            Case V401Device.Common.CEnumDefine.EEditFlag.None
                Return V53Device.Common.CEnumDefine.EEditFlag.None

            Case V401Device.Common.CEnumDefine.EEditFlag.NoRegist

                Return V53Device.Common.CEnumDefine.EEditFlag.NoRegist

            Case V401Device.Common.CEnumDefine.EEditFlag.Registered

                Return V53Device.Common.CEnumDefine.EEditFlag.Registered

            Case V401Device.Common.CEnumDefine.EEditFlag.Updated
                Return V53Device.Common.CEnumDefine.EEditFlag.Updated

            Case V401Device.Common.CEnumDefine.EEditFlag.Used
                Return V53Device.Common.CEnumDefine.EEditFlag.Used

            Case V401Device.Common.CEnumDefine.EEditFlag.Work
                Return V53Device.Common.CEnumDefine.EEditFlag.Work

        End Select

    End Function

End Class
End Namespace
