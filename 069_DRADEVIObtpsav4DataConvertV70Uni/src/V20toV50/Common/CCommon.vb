Imports DRADEVIO.bt.psa.v2

Namespace V20toV50.Common
    ''' <summary>
    ''' Shared helpers for the 2.0 to 5.0 conversion.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Get EEditFlag of version 5.0 for an EEditFlag of version 2.0
        ''' </summary>
        ''' <param name="objEditFlag">EEditFlag instance</param>
        ''' <returns>Return the default EEditFlag of version 5.0</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag _
                                  ) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' intConvert is never assigned, so the result is the zero value of the 5.0 enum
            ' whatever objEditFlag holds.
            Dim intConvert As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            Return intConvert
        End Function

    End Class
End Namespace
