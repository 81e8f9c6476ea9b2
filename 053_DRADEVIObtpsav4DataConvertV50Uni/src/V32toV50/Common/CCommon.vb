' Shared helpers for the v3.2-to-v5.0 converters: a mapping between the two edit-flag enum
' definitions, and a string-to-Boolean conversion applied to the v3.2 on/off text fields.
Imports v4Enum = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports v3Enum = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace V32toV50.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each v3.2 edit flag to the v5.0 member of the same name. A value matching none of
        ''' the seven cases falls through and returns the default (zero) value of the v5.0 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3Enum.EEditFlag) As v4Enum.EEditFlag
            Dim enmReturn As v4Enum.EEditFlag
            Select Case objEditFlag
                Case v3Enum.EEditFlag.Modified
                    Return v4Enum.EEditFlag.Modified
                Case v3Enum.EEditFlag.Appended
                    Return v4Enum.EEditFlag.Appended
                Case v3Enum.EEditFlag.Deleted
                    Return v4Enum.EEditFlag.Deleted
                Case v3Enum.EEditFlag.Registered
                    Return v4Enum.EEditFlag.Registered
                Case v3Enum.EEditFlag.NotRegistered
                    Return v4Enum.EEditFlag.NotRegistered
                Case v3Enum.EEditFlag.OnError
                    Return v4Enum.EEditFlag.OnError
                Case v3Enum.EEditFlag.OnErrorDuplicate
                    Return v4Enum.EEditFlag.OnErrorDuplicate
            End Select
            Return enmReturn
        End Function

        ''' <summary>
        ''' Empty text yields False, and so does Nothing because VB string comparison treats it as
        ''' empty. Otherwise CBool parses the text: "True" gives True, "0" gives False, and
        ''' unparseable text throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnReturn As Boolean = False
            If (strParam = "") Then
                blnReturn = False
            Else
                blnReturn = CBool(strParam)
            End If
            Return blnReturn
        End Function

    End Class
End Namespace
