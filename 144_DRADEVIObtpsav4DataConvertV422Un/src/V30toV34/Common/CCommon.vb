Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V30toV34.Common
    ''' <summary>
    ''' Shared helpers for the V30 to V34 conversion. No state is kept between calls.
    ''' </summary>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            ' Each listed V30 member maps to the V34 member of the same name. A value not listed
            ' leaves the Select without a Return, so the function returns the default EEditFlag
            ' value, 0.
            Select Case objEditFlag

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.None

                    Return CEnumDefine.EEditFlag.None

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotApplicable

                    Return CEnumDefine.EEditFlag.NotApplicable

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AddDelEdited

                    Return CEnumDefine.EEditFlag.AddDelEdited

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AddDelEditingError

                    Return CEnumDefine.EEditFlag.AddDelEditingError

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AddEditedNotApplicable

                    Return CEnumDefine.EEditFlag.AddEditedNotApplicable

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AddEditingError

                    Return CEnumDefine.EEditFlag.AddEditingError

                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DelEdited

                    Return CEnumDefine.EEditFlag.DelEdited
            End Select
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' The VB = operator treats Nothing as equal to "", so Nothing and "" both give False.
            If strParam = "" Then
                Return False
            Else
                ' Text such as "True" or "False" in any case, or a number (nonzero is True),
                ' converts. Anything else throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
