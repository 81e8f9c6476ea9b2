' Provides shared V23-to-V53 helpers: a member-by-member mapping from the v2 edit flag enum to the
' v4 one, and a string-to-Boolean conversion that tolerates empty input.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV53.Common

    ''' <summary>
    ''' Convert common
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven v2 flags maps to the v4 member of the same name. Any other value
            ' falls through to End Function and returns the v4 enum's default, zero value.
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
            Dim _var As Boolean

            ' Nothing also passes this test, since VB string comparison treats it as equal to "".
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any case and also numeric text: "0" gives False,
            ' "5" gives True, and other text throws InvalidCastException.
            _var = CBool(strParam)
            Return _var

        End Function


    End Class

End Namespace
