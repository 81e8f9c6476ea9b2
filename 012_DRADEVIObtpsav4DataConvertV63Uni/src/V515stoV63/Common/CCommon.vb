Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common


Namespace V515stoV63.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

        ' Values are mapped by member name, not by numeric value, so the two enums may number
        ' their members differently.
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Add
                Return DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Add

            Case CEnumDefine.EEditFlag.None
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.None

            Case CEnumDefine.EEditFlag.Delete
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Delete

            Case CEnumDefine.EEditFlag.Update
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Update

            Case CEnumDefine.EEditFlag.NoneAndDelete
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NoneAndDelete

            Case CEnumDefine.EEditFlag.DeleteAndUpdate
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.DeleteAndUpdate

            Case CEnumDefine.EEditFlag.NeedPasswordUpdate
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NeedPasswordUpdate

        End Select

    End Function

End Class
End Namespace
