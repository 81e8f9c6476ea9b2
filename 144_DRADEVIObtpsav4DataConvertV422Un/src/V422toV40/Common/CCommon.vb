Imports commonDefineV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports CommonDefineV422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine

Namespace V422toV40.Common

    Public Class CCommon

        ''' =====================================================================
        ''' <summary>
        ''' Convert CEnumDefine.EditFlag V422 to V40
        ''' </summary>
        ''' <param name="objEditFlag">object of data</param>
        ''' <returns>Return enum of CEnumDefine.EditFlag</returns>
        ''' =====================================================================
        Public Shared Function GetEditFlag(ByVal objEditFlag As CommonDefineV422.EEditFlag) As commonDefineV40.EEditFlag
            ' Values are mapped by name, not by underlying number, so the two enums may number
            ' their members differently. A value not listed here ends the function with no Return,
            ' which yields the V40 enum's zero value.
            Select Case objEditFlag
                Case CommonDefineV422.EEditFlag.Add
                    Return commonDefineV40.EEditFlag.Add
                Case CommonDefineV422.EEditFlag.Non
                    Return commonDefineV40.EEditFlag.Non
                Case CommonDefineV422.EEditFlag.Edit
                    Return commonDefineV40.EEditFlag.Edit
                Case CommonDefineV422.EEditFlag.Delete
                    Return commonDefineV40.EEditFlag.Delete
                Case CommonDefineV422.EEditFlag.Label
                    Return commonDefineV40.EEditFlag.Label
                Case CommonDefineV422.EEditFlag.ListStart
                    Return commonDefineV40.EEditFlag.ListStart
                Case CommonDefineV422.EEditFlag.ListEnd
                    Return commonDefineV40.EEditFlag.ListEnd
            End Select

        End Function
    End Class

End Namespace
