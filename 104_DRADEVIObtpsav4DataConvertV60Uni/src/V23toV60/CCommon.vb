Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Namespace V23toV60
    Namespace [Common]
        Public Class CCommon

#Region "Move Function"

            ''' <summary>
            ''' Maps the seven listed edit flags by name. Any other value falls to Case Else and
            ''' yields the enum's zero value instead of an error, so a flag added to V23 needs
            ''' its own Case to be carried over.
            ''' </summary>
            Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
                Select Case objEditFlag
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.STYPE_ADD
                        Return CEnumDefine.EEditFlag.STYPE_ADD
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.STYPE_DELETE
                        Return CEnumDefine.EEditFlag.STYPE_DELETE
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.STYPE_MOD
                        Return CEnumDefine.EEditFlag.STYPE_MOD
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.MTYPE_ADD
                        Return CEnumDefine.EEditFlag.MTYPE_ADD
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.MTYPE_DELETE
                        Return CEnumDefine.EEditFlag.MTYPE_DELETE
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.MTYPE_MOD
                        Return CEnumDefine.EEditFlag.MTYPE_MOD
                    Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.PTYPE_ADD
                        Return CEnumDefine.EEditFlag.PTYPE_ADD
                    Case Else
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
                ' In Visual Basic, Nothing compares equal to "", so both give False.
                If strParam = "" Then
                    Return (False)
                Else
                    ' CBool accepts "True" or "False" in any case, and also numbers: "1" gives
                    ' True and "0" gives False. Any other text throws InvalidCastException.
                    Return (CBool(strParam))
                End If
            End Function

        End Class
    End Namespace
End Namespace
