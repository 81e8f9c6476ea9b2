Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V23toV322.Common


    ''' <summary>
    ''' Common Function Class For Converter 
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Get Converted EditFlag Type
        ''' </summary>
        ''' <param name="objEditFlag">old EditFlag Type(V2.x)</param>
        ''' <returns>New EditFlag Type</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
                               As DataObjectV322.Device.Common.CEnumDefine.EEditFlag


            ' Each V2.3 flag returns the V3.2.2 flag of the same name; for example, V2.3 Deleted
            ' returns V3.2.2 Deleted. A value that matches no case leaves the Select without a
            ' Return, so the function yields the enum's default value, zero.
            Select Case objEditFlag

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered

                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted

                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified

                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended

                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered

                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended

                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended

                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended


            End Select

        End Function

        ''' <summary>
        ''' [Static Method] "String To Booleale"
        ''' </summary>
        ''' <param name="strParam">String Parameter</param>
        ''' <returns>Boolean Parameter</returns>
        ''' <remarks>
        ''' Judge "String = Boolean Value 'True' or 'False'"
        ''' </remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic, Nothing compares equal to an empty string, so both null and empty
            ' input return False without reaching the cast.
            If strParam = "" Then

                Return False

            Else

                ' The cast accepts True or False in any letter case, as well as numeric text,
                ' where zero gives False and any other number True, so "1" becomes True. Other
                ' text throws InvalidCastException.
                Return CType(strParam, Boolean)

            End If

        End Function
    End Class
End Namespace
