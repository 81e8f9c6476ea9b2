' Holds two small V40-to-V42 helpers: a one-to-one mapping of edit flags between the two separate
' enum types, and a string-to-Boolean conversion that treats an empty string as False.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V40toV42.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed V40 flags maps to the V42 flag of the same name. Any other
        ''' value leaves the Select without a Return, so the V42 enum's zero value comes back.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V40.Device.Common.CEnumDefine.EEditFlag) As V42.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V42.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V42.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


        ''' <summary>
        ''' Nothing also gives False, because VB string equality treats Nothing as "". Any other
        ''' text goes to CBool: "0" gives False, "5" gives True, and text such as "yes" throws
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
