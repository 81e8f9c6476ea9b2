Option Explicit On
Option Strict On
Namespace V20toV322.Common
    '''<summary>Define CCommon</summary>
    Public Class CCommon

        ''' <summary>
        ''' get current edit flag
        ''' </summary>
        ''' <param name="objEditFlag">Current Edit flag in psa V2.0</param>
        ''' <returns>current edit flag in psa V3.22</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Return objResult
        End Function 'GetEditFlag

    End Class 'CCommon

End Namespace
