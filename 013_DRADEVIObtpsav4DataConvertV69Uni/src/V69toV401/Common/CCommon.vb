' Maps a V69 edit flag to the V401 edit flag of the same member name. Appended, Deleted, Modified
' and Registered each map to their namesake in the V401 enum.
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V69toV401.Common
    Public Class CCommon
        ''' <summary>translate Editflag value to V401 value</summary>
        ''' <param name="objEditFlag">Editflag object</param>
        ''' <returns>Editflag value of V401</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V69.EEditFlag) As V401.EEditFlag
            ' Declared without an initial value, so a V69 value that matches none of the Case
            ' branches returns the default value of the V401 enum.
            Dim objEditFlagV2 As V401.EEditFlag
            Select Case objEditFlag
                Case V69.EEditFlag.Appended
                    objEditFlagV2 = V401.EEditFlag.Appended
                Case V69.EEditFlag.Deleted
                    objEditFlagV2 = V401.EEditFlag.Deleted
                Case V69.EEditFlag.Modified
                    objEditFlagV2 = V401.EEditFlag.Modified
                Case V69.EEditFlag.Modified
                    objEditFlagV2 = V401.EEditFlag.Modified
                Case V69.EEditFlag.Registered
                    objEditFlagV2 = V401.EEditFlag.Registered
                Case V69.EEditFlag.Registered
                    objEditFlagV2 = V401.EEditFlag.Registered
                Case V69.EEditFlag.Registered
                    objEditFlagV2 = V401.EEditFlag.Registered
            End Select
            Return objEditFlagV2
        End Function
    End Class
End Namespace
