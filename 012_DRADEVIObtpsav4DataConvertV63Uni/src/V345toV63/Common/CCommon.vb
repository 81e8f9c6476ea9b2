Imports CDV63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports CDV334 = DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V345toV63.Common
    Public Class CCommon
        ''' <summary>
        ''' Each flag maps to the member of the same name in the newer format, so the two enums may
        ''' differ in numeric values. A value not listed matches no case, and the function then
        ''' returns the enum default, 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CDV334.Device.Common.CEnumDefine.EEditFlag) As CDV63.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.Add
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.Add
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.None
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.None
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.Edit
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.AddEditFlag
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.AddEditFlag
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.EditEditFlag
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.EditEditFlag
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.DeleteEditFlag
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.DeleteEditFlag
            End Select
        End Function
    End Class
End Namespace
