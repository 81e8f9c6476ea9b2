' Shared helpers for the V3.2 to V5.3 conversion: one maps a V3.2 edit flag onto the V5.3 flag of
' the same name, and the other turns a V3.2 text flag into a Boolean.
Namespace V32toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed V3.2 flags returns its same-named V5.3 member directly from its
        ''' Case.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a value outside the seven cases; dest was never assigned, so the
            ' enum's default value of zero is returned.
            Return dest
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bResult As Boolean

            ' Empty text gives False without any conversion attempt, and so does a Nothing string,
            ' which Visual Basic compares as equal to "".
            If strParam = "" Then
                Return False
            End If

            ' Implicit String-to-Boolean conversion accepts "True" or "False" in any letter case
            ' and numeric text, where "1" gives True and "0" gives False; any other text throws
            ' InvalidCastException.
            bResult = strParam


            Return bResult
        End Function

    End Class
End Namespace
