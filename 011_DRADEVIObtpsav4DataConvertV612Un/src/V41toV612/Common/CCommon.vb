' Maps each V41 edit flag to the V612 flag of the same name.
Imports ACS = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports BCS = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V41toV612.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed values maps one to one by name, not by numeric value. A value
        ''' not listed leaves the Select without a Return, so the function yields the default of
        ''' ACS.EEditFlag, its zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(objEditFlag As BCS.EEditFlag) As ACS.EEditFlag
            Select Case objEditFlag
                Case BCS.EEditFlag.Modified
                    Return ACS.EEditFlag.Modified
                Case BCS.EEditFlag.Appended
                    Return ACS.EEditFlag.Appended
                Case BCS.EEditFlag.Deleted
                    Return ACS.EEditFlag.Deleted
                Case BCS.EEditFlag.Registered
                    Return ACS.EEditFlag.Registered
                Case BCS.EEditFlag.NotRegistered
                    Return ACS.EEditFlag.NotRegistered
                Case BCS.EEditFlag.OnError
                    Return ACS.EEditFlag.OnError
                Case BCS.EEditFlag.OnErrorDuplicate
                    Return ACS.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
