Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V69toV401.Common
    ''' <summary>
    ''' Shared helpers for V69 to V401 conversion.
    ''' </summary>
    Public Class CCommon
        ''' <summary>translate Editflag value to V401 value</summary>
        ''' <param name="objEditFlag">Editflag object</param>
        ''' <returns>Editflag value of V401</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V69.EEditFlag) As V401.EEditFlag
            Dim objEditFlagV2 As V401.EEditFlag
            ' Values are mapped by member name, not by number. A V69 value not listed here returns
            ' the zero value of V401.EEditFlag, whichever member that is.
            Select Case objEditFlag
                Case V69.EEditFlag.Add
                    objEditFlagV2 = V401.EEditFlag.Add
                Case V69.EEditFlag.Delete
                    objEditFlagV2 = V401.EEditFlag.Delete
                Case V69.EEditFlag.Modify_Add
                    objEditFlagV2 = V401.EEditFlag.Modify_Add
                Case V69.EEditFlag.Modify_Delete
                    objEditFlagV2 = V401.EEditFlag.Modify_Delete
                Case V69.EEditFlag.SlideDown
                    objEditFlagV2 = V401.EEditFlag.SlideDown
                Case V69.EEditFlag.SlideUp
                    objEditFlagV2 = V401.EEditFlag.SlideUp
                Case V69.EEditFlag.Unknown
                    objEditFlagV2 = V401.EEditFlag.Unknown
            End Select
            Return objEditFlagV2
        End Function
    End Class
End Namespace
