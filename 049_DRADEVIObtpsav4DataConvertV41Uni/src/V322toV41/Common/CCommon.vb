' Holds shared helpers for the V322-to-V41 converters. GetEditFlag maps an edit flag between the
' two versions' enums member by member. ChengeBoolean turns the string-encoded V322 switches into
' Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V322toV41.Common
    Public Class CCommon

        ''' <summary>
        '''  Get Edit falg
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            ' This is only read when no Case matches, because every matching Case returns
            ' directly; at that point it still holds the V41 enum's default (zero) value.
            Dim objFalgType As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V322 flags returns the V41 flag of the same name, so the
            ' mapping goes by member name and holds even if the two enums number their members
            ' differently.
            Select Case objEditFlag

                'Modify
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified

                    'Add 
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended

                    'Delete
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

                    'Added and Deleted (No Action)
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

                    'Edited and Added
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended

                    'Edited and Deleted
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

                    'Non Edit
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered

            End Select

            ' Reached only for a V322 value outside the seven Cases, such as an undefined integer
            ' cast to the enum; such input comes back as the zero value rather than raising an
            ' error.
            Return objFalgType

        End Function

        ''' <summary>
        ''' Change value from string type to Boolean type.
        ''' </summary>
        ''' <param name="strParam">the source what need to be changed.</param>
        ''' <returns>the value which has been changed</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string compares equal to "", so both Nothing and an empty string
            ' give False.
            If strParam = "" Then
                Return False
            Else
                ' CType on a String accepts "True" or "False" in any case, and numeric text such
                ' as "0" (False) or "1" (True); any other text throws InvalidCastException, which
                ' is not caught here.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
