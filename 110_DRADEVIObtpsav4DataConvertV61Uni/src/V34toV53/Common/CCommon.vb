Namespace V34toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V34 edit flag to the V53 member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Chenge
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Chenge
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Master
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Master
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.ForceAdd
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ForceAdd
                Case Is = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.ForceDelete
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ForceDelete
            End Select
        End Function

        ''' <summary>
        ''' Empty or Nothing gives False, since VB compares Nothing as equal to "". Anything else
        ''' goes through CBool, so "True", "False" and numbers (nonzero is True) convert, and other
        ''' text throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class

End Namespace
