Option Strict On


Namespace V32toV53.Common
Public Class CCommon


    ''' <summary>
    ''' Maps each V32 edit flag to the V53 value of the same name. Any other value falls to Case
    ''' Else, where Nothing becomes the zero value of the V53 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Copy
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Copy

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Edit
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.self_Registration
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.self_Registration

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Trackkey_Add
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Trackkey_Add

            Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Trackkey_Delete
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Trackkey_Delete

            Case Else
                Return Nothing
        End Select

    End Function
    ''' <summary>
    ''' Nothing and "" both return False, because VB string comparison treats Nothing as empty.
    ''' Other text goes to CBool: "True" or "False" in any case, or a number where 0 is False.
    ''' Anything else throws InvalidCastException.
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
