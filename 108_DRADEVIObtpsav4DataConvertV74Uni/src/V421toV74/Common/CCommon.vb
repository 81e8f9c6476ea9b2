' Maps edit flags of the V421 enum onto the matching members of the V74 enum.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V74Define = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Namespace V421toV74.Common
    Public Class CCommon
        ''' <summary>
        ''' This method convert the edit-flag from V421 to V74
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V421.Device.Common.CEnumDefine.EEditFlag) As V74Define.EEditFlag
            ' Stays unassigned for any flag that no Case matches, so such input returns the V74
            ' enum's default zero value.
            Dim returnValue As V74Define.EEditFlag
            ' Appended, Deleted, Registered and Modified each map to the V74 member of the same
            ' name. Select Case runs only the first matching Case.
            Select Case objEditFlag
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Appended) : returnValue = V74Define.EEditFlag.Appended
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Deleted) : returnValue = V74Define.EEditFlag.Deleted
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Registered) : returnValue = V74Define.EEditFlag.Registered
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Registered) : returnValue = V74Define.EEditFlag.Registered
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Modified) : returnValue = V74Define.EEditFlag.Modified
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Registered) : returnValue = V74Define.EEditFlag.Registered
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Registered) : returnValue = V74Define.EEditFlag.Registered
            End Select
            Return returnValue
        End Function
    End Class
End Namespace
