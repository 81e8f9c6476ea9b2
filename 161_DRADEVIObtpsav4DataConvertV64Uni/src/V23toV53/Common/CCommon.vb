' Maps V23 edit flags to the V53 enum and turns setting strings into Booleans, with an empty
' string meaning False.
Imports DRADEVIO.bt.psa
Namespace V23toV53.Common
    ''' <summary>
    ''' Common class
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' GetEditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V23 flags maps to the V53 member of the same name. A value that
            ' matches none of them leaves the function without a Return, so it yields the V53
            ' enum's default zero value.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' A Nothing string equals "" in a VB comparison, so it also yields False.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any case and numeric text, so "1" gives True and
            ' "0" gives False; other text such as "yes" throws InvalidCastException.
            Return CBool(strParam)

        End Function

    End Class
End Namespace
