Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V322toV41.Common
    ''' <summary>
    ''' Shared helpers for the V322 to V41 conversion: edit-flag mapping and string-to-Boolean
    ''' parsing.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        '''  Get Edit falg
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            ' A value not listed below leaves this at the enum's zero value.
            Dim objFalgType As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                'Modify
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Edit
                    ' Only Edit changes its name; every other member maps to the one of the same
                    ' name.
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edited

                    'Add 
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Add
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add

                    'Delete
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete

                    'Added and Deleted (No Action)
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.AddDelete
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.AddDelete

                    'Edited and Added
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EditAdd
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditAdd

                    'Edited and Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EditDelete
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditDelete

                    'Non Edit
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NonEdit
                    objFalgType = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NonEdit

            End Select

            Return objFalgType

        End Function

        ''' <summary>
        ''' Change value from string type to Boolean type.
        ''' </summary>
        ''' <param name="strParam">the source what need to be changed.</param>
        ''' <returns>the value which has been changed</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, Nothing compares equal to "", so both give False.
            If strParam = "" Then
                Return False
            Else
                ' Accepts "True" or "False" in any case, or numeric text where "0" is False and
                ' any other number True; other text throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
