Imports V70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V70toV401.Common
    ''' <summary>
    ''' Shared helpers for V70 to V401 conversion.
    ''' </summary>
    Public Class CCommon
        ''' <summary>translate Editflag value to V401 value</summary>
        ''' <param name="objEditFlag">Editflag object</param>
        ''' <returns>Editflag value of V401</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V70.EEditFlag) As V401.EEditFlag
            Dim objEditFlagV2 As V401.EEditFlag
            ' Values are mapped by member name, not by number. A V70 value not listed here returns
            ' the zero value of V401.EEditFlag, whichever member that is.
            Select Case objEditFlag
                Case V70.EEditFlag.Modified
                    Return V401.EEditFlag.Modified
                Case V70.EEditFlag.Appended
                    Return V401.EEditFlag.Appended
                Case V70.EEditFlag.Deleted
                    Return V401.EEditFlag.Deleted
                Case V70.EEditFlag.Registered
                    Return V401.EEditFlag.Registered
                Case V70.EEditFlag.NotRegistered
                    Return V401.EEditFlag.NotRegistered
                Case V70.EEditFlag.OnError
                    Return V401.EEditFlag.OnError
                Case V70.EEditFlag.OnErrorDuplicate
                    Return V401.EEditFlag.OnErrorDuplicate
            End Select
            Return objEditFlagV2
        End Function
    End Class
End Namespace
