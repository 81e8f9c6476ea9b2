Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V611toV66s.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each edit flag to the same-named member of the older enum. Any other value falls to
    ''' Case Else, which returns nothing, so the function yields the enum's default value (0).
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag

            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Delete

            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Update

            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.AddUpdate
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.AddUpdate

            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Add

            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registe
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registe

            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.ChangeID
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.ChangeID

            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Verification
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Verification

            Case Else

        End Select
    End Function
    ''' <summary>
    ''' Only an exact, case-sensitive "Off" is kept. Any other value, including Nothing or "",
    ''' becomes "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise.
    ''' Example: "On" with the option False gives "BlackOnly".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV611toV66sforPrint(source As String, oAppOption As CAppOption) As String
        If "Off".Equals(source) = True Then
            Return "Off"
        Else
            If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End If
    End Function
End Class
End Namespace
