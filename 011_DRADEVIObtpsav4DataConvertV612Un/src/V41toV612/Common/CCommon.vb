Imports ACS = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports BCS = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V41toV612.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each older edit flag to the newer flag of the same name. A value matching no case
        ''' falls out of the Select and returns the enum's zero value, which need not be Unknown.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As BCS.EEditFlag) As ACS.EEditFlag
            Select Case objEditFlag
                Case BCS.EEditFlag.Add
                    Return ACS.EEditFlag.Add
                Case BCS.EEditFlag.Original
                    Return ACS.EEditFlag.Original
                Case BCS.EEditFlag.Delete_Add
                    Return ACS.EEditFlag.Delete_Add
                Case BCS.EEditFlag.Edit
                    Return ACS.EEditFlag.Edit
                Case BCS.EEditFlag.Delete_Original
                    Return ACS.EEditFlag.Delete_Original
                Case BCS.EEditFlag.Delete_Edit
                    Return ACS.EEditFlag.Delete_Edit
                Case BCS.EEditFlag.Unknown
                    Return ACS.EEditFlag.Unknown
            End Select
        End Function
    End Class
End Namespace
