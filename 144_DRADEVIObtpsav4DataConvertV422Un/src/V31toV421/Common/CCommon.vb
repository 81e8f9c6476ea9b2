' Holds shared helpers for the V31 to V421 conversion. GetEditFlag maps a V31 edit-state enum
' value to the V421 member of the same name. ChengeBoolean turns stored text into a Boolean.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V31toV421.Common

    Public Class CCommon

#Region " Public Methods - Convert "

        Public Shared Function GetEditFlag( _
                ByVal objEditFlag As DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim rtn As CEnumDefine.EEditFlag
            ' Each of the seven known flags maps by name. Any other value leaves rtn unassigned,
            ' so the enum's default value is returned.
            Select Case objEditFlag
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    rtn = CEnumDefine.EEditFlag.Modified
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    rtn = CEnumDefine.EEditFlag.Appended
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    rtn = CEnumDefine.EEditFlag.Deleted
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    rtn = CEnumDefine.EEditFlag.Registered
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    rtn = CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    rtn = CEnumDefine.EEditFlag.OnError
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    rtn = CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            GetEditFlag = rtn
        End Function
        ''' <summary>
        ''' An empty string and Nothing both give False, because in VB Nothing compares equal to "".
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case and numeric text (nonzero is True).
                ' It throws InvalidCastException on other text.
                Return CBool(strParam)
            End If
        End Function

#End Region

    End Class

End Namespace
