Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V74Define = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Namespace V421toV74.Common
    ''' <summary>
    ''' Shared helpers used by several V421 to V74 converters.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' This method convert the edit-flag from V421 to V74
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V421.Device.Common.CEnumDefine.EEditFlag) As V74Define.EEditFlag
            ' A source value not listed below leaves returnValue at the enum default of 0. Each
            ' case maps by member name, not by number, so the result holds even if the two enums
            ' number their members differently.
            Dim returnValue As V74Define.EEditFlag
            Select Case objEditFlag
                Case (V421.Device.Common.CEnumDefine.EEditFlag.AddNew) : returnValue = V74Define.EEditFlag.AddNew
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Delete) : returnValue = V74Define.EEditFlag.Delete
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Mask) : returnValue = V74Define.EEditFlag.Mask
                Case (V421.Device.Common.CEnumDefine.EEditFlag.None) : returnValue = V74Define.EEditFlag.None
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Overwrite) : returnValue = V74Define.EEditFlag.Overwrite
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Private) : returnValue = V74Define.EEditFlag.Private
                Case (V421.Device.Common.CEnumDefine.EEditFlag.Temporary) : returnValue = V74Define.EEditFlag.Temporary
            End Select
            Return returnValue
        End Function
    End Class
End Namespace
