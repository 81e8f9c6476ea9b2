' Holds shared, stateless helpers for the V51-to-V63 conversion. One maps the edit-state enum
' between the two models; the other rewrites a function-limit string value.
Namespace V51toV63.Common
    ''' <summary>
    ''' V23の共通クラスを提供する
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 設定データから変更フラグを参照する
        ''' </summary>
        ''' <returns>変更フラグの列挙体</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV63.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V51 states maps to the V63 member of the same name. Any
            ' other value reaches Case Else, no Return runs, and the function yields the default
            ' value of the V63 enum type.
            Select Case objEditFlag


                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate














                Case Else


            End Select

        End Function

        ''' <summary>
        ''' Nothing gives an empty string. "All" and "Off" pass through and "BlackOnly" is widened
        ''' to "All". Any other value becomes "Off", so an unrecognised limit ends up disabled.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitForMonochrom(ByVal source As String) As String

            Dim ret As String = ""

            If source Is Nothing Then
                Return ret
            End If

            ret = source

            Select Case source
                Case "All"
                    Exit Select

                Case "BlackOnly"
                    ret = "All"

                Case "Off"
                    Exit Select

                Case Else
                    ret = "Off"

            End Select
            Return ret
        End Function
    End Class


End Namespace
