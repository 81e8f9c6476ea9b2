Namespace Utility
    ''' <summary>
    ''' The prohibition settings' tree state: the operation level's own edit and error state.
    ''' </summary>
    Public Class CAuthProhibitionSetting

        Public Shared Function IsEdited(ByVal objSetting As DataObjectV613.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            Return objSetting.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objSetting As DataObjectV613.Device.AdminSetting.Permanent.COperationLevel) As Boolean
            Return objSetting.IsError()
        End Function

    End Class
End Namespace
