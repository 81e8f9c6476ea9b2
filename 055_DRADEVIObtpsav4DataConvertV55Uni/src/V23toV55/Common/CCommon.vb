' Shared helpers for the v2.3 to v5.5 conversion. One maps edit-state flags between the two enum
' definitions member by member; the other turns a setting string into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine

Namespace V23toV55.Common
    Public Class CCommon


        ''' <summary>
        ''' Get EditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag
            ' Matching is by member name, not by numeric value, so the result is right even if the
            ' two enums number their members differently. A value outside the seven listed members
            ' falls into Case Else and leaves without a Return, so VB returns the v5.5 enum's
            ' default value 0.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, which equals "" in a VB string
        ''' comparison.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As [Boolean]
            If strParam = "" Then
                Return False
            Else
                ' VB's String-to-Boolean conversion accepts "True" or "false" in any letter case
                ' and numeric text, so "0" gives False and "5" gives True; text such as "yes"
                ' throws InvalidCastException.
                Return (CType(strParam, [Boolean]))
            End If
        End Function
    End Class
End Namespace
