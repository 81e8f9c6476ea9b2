Namespace V50toV31.Common
    ''' <summary>
    ''' Maps edit flags between the two formats by name.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Flags not listed fall through without assignment, and the result is then the zero value
        ''' of the V31 enum. A flag added to the V50 enum needs its own Case here to map correctly.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Add
                    objResult = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Add
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.None
                    objResult = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.None
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Delete
                    objResult = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Delete
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Edit
                    objResult = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Edit
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.AddOrEdit
                    objResult = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.AddOrEdit
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.SaveForEdit
                    objResult = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.SaveForEdit
                Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.SaveForDelete
                    objResult = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.SaveForDelete
            End Select
            Return objResult
        End Function
    End Class
End Namespace
