' Holds small helpers for the v2.3 to v6.0 conversion: an edit-flag mapping and a
' string-to-Boolean parse.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Namespace V23toV60
    Namespace [Common]
        Public Class CCommon

#Region "Move Function"

            ''' <summary>
            ''' Maps each v2.3 edit flag to the v6.0 member of the same name, matching by member
            ''' rather than by numeric value, so differing underlying numbers between the two enums
            ''' do not matter.
            ''' </summary>
            Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
                Select Case objEditFlag
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                        Return CEnumDefine.EEditFlag.Modified
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                        Return CEnumDefine.EEditFlag.Appended
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Return CEnumDefine.EEditFlag.Deleted
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                        Return CEnumDefine.EEditFlag.Registered
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Return CEnumDefine.EEditFlag.NotRegistered
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                        Return CEnumDefine.EEditFlag.OnError
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return CEnumDefine.EEditFlag.OnErrorDuplicate
                    Case Else
                        ' A value outside the seven listed members yields this uninitialized
                        ' local, which is the v6.0 enum's zero value.
                        Dim Flag As CEnumDefine.EEditFlag
                        Return Flag
                End Select
            End Function
#End Region
            ''' <summary>
            ''' convert a string to a boolean
            ''' </summary>
            ''' <param name="strParam">the string to convert</param>
            Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
                ' VB string equality treats Nothing as equal to an empty string, so both Nothing
                ' and "" give False.
                If strParam = "" Then
                    Return (False)
                Else
                    ' CBool accepts True or False in any letter case, and numeric text where 0
                    ' gives False and any other number gives True; other text throws
                    ' InvalidCastException.
                    Return (CBool(strParam))
                End If
            End Function

        End Class
    End Namespace
End Namespace
