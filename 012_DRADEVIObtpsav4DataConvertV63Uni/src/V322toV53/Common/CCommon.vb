' Shared helpers used by the V322-to-V53 converters. GetEditFlag maps a V322 edit flag onto the
' V53 enum member of the same name, and ChengeBoolean turns the string flags of V322 objects into
' Boolean values.
Namespace V322toV53.Common
    Public Class CCommon

#Region " Get EditFlag "
        ''' <summary>
        ''' Values are matched by member name, not by number. Any V322 value other than Appended,
        ''' Registered, Modified or Deleted falls to Case Else, which returns the default (zero)
        ''' value of the V53 enum.
        ''' </summary>
        Public Shared Function GetEditFlag( _
            ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else
                    Dim enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
                    Return enmEditFlag
            End Select

        End Function
#End Region

        ''' <summary>
        ''' An empty string yields False, and so does Nothing, since VB compares Nothing equal to
        ''' "". Any other text goes through CBool, which accepts "True"/"False" in any case and
        ''' numeric text (zero is False). Other text, such as "On", makes it throw
        ''' InvalidCastException.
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
