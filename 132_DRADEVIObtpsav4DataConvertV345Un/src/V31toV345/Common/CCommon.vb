Namespace V31toV345.Common
    
    ''' <summary>
    ''' Object A⇔B 相互変換処理 Adapter CLass
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CCommon

        ''' <summary>
        ''' Maps each old edit flag to the new flag of the same name. A value outside the listed
        ''' cases reaches End Function with no Return, so the function yields the enum's default
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Add

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Del
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Del

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Pwd
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Pwd

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Set
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Set

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.SetV10
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.SetV10

                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.ServerComplete
                    Return DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ServerComplete

            End Select

        End Function

        ''' <summary>
        ''' Empty text gives False, and so does Nothing, which VB compares equal to "". Any other
        ''' text goes to CBool, which accepts "True", "False" or a number and throws
        ''' InvalidCastException for anything else.
        ''' </summary>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class

End Namespace
