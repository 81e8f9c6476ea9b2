Namespace V34toV53.Common
    Public Class CCommon

#Region "変換"
        ''' <summary>
        ''' EditFlag変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each source flag maps to the destination flag of the same name. A value not listed
            ' falls out of the Select, and the function then returns the destination enum's
            ' default value.
            Select Case objEditFlag
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Applied
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Applied
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DefaultValue
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DefaultValue
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.InitialValue
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.InitialValue
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OmissionValue
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OmissionValue
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.PreValue
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.PreValue
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.SpecifiedValue
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.SpecifiedValue
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Validated
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Validated
            End Select
        End Function

        ''' <summary>
        ''' An empty string yields False, and so does Nothing, which VB compares equal to "".
        ''' Anything else goes through CBool, which accepts "True", "False" or numeric text and
        ''' throws InvalidCastException otherwise.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
#End Region


    End Class
End Namespace
