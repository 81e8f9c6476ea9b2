Imports DRADEVIO.bt.psa.v2

Namespace V23toV40.Common
    ''' <summary>
    ''' Common class can be called by other
    ''' But classes within this file only called in this file
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V23 edit flag to the V40 member of the same name. A value outside the listed
        ''' cases matches nothing and returns the enum's zero value, because EditFlag starts as
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = Nothing
            Select Case objEditFlag

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Original
                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Original

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.New
                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.New

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edit
                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Edit

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Default
                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Default

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.None
                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None

                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UnKnown
                    EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.UnKnown

            End Select
            Return EditFlag
        End Function

        ''' <summary>
        ''' Change from Dat Type String  to Data Type Boolean
        ''' </summary>
        ''' <param name="strParam">Data Type String</param>
        ''' <returns>Data Type Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also equals "", so both null and empty input return
            ' Nothing, which is False for Boolean.
            If strParam = "" Then
                Return Nothing
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric strings such as "0"
            ' (False) or "5" (True). Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function
    End Class

End Namespace
