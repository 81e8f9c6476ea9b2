Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V512stoV72.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V512s edit flag to the V72 member of the same name. A value outside the listed
        ''' cases leaves editFlag unassigned, so the result is the enum's default, whose underlying
        ''' value is zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim editFlag As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Add
                    editFlag = CEnumDefine.EEditFlag.Add
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Delete
                    editFlag = CEnumDefine.EEditFlag.Delete
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Update
                    editFlag = CEnumDefine.EEditFlag.Update
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Owner
                    editFlag = CEnumDefine.EEditFlag.Owner
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Group
                    editFlag = CEnumDefine.EEditFlag.Group
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Public_
                    editFlag = CEnumDefine.EEditFlag.Public_
                Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.BoxPublic
                    editFlag = CEnumDefine.EEditFlag.BoxPublic
            End Select
            Return editFlag
        End Function
    End Class
End Namespace
