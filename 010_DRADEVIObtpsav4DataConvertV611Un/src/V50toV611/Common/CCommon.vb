Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V50toV611.Common
Public Class CCommon
    ''' <summary>
    ''' Each member is mapped by name rather than by casting its numeric value. The result therefore
    ''' does not depend on the two enums sharing the same numbers.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V50.Device.Common.CEnumDefine.EEditFlag) As V611.Device.Common.CEnumDefine.EEditFlag
        Dim newEditFlag As V611.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case V50.Device.Common.CEnumDefine.EEditFlag.Add
                Return V611.Device.Common.CEnumDefine.EEditFlag.Add
            Case V50.Device.Common.CEnumDefine.EEditFlag.Delete
                Return V611.Device.Common.CEnumDefine.EEditFlag.Delete
            Case V50.Device.Common.CEnumDefine.EEditFlag.Modify
                Return V611.Device.Common.CEnumDefine.EEditFlag.Modify
            Case V50.Device.Common.CEnumDefine.EEditFlag.Copy
                Return V611.Device.Common.CEnumDefine.EEditFlag.Copy
            Case V50.Device.Common.CEnumDefine.EEditFlag.Reference
                Return V611.Device.Common.CEnumDefine.EEditFlag.Reference
            Case V50.Device.Common.CEnumDefine.EEditFlag.DeleteExec
                Return V611.Device.Common.CEnumDefine.EEditFlag.DeleteExec
            Case V50.Device.Common.CEnumDefine.EEditFlag.Clear
                Return V611.Device.Common.CEnumDefine.EEditFlag.Clear
        End Select
        Return newEditFlag
    End Function

End Class
End Namespace
