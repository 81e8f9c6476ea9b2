Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace V23toV53.Common
    Public Class CCommon
       
        ''' <summary>
        ''' change edit flag
        ''' </summary>
        ''' <param name="objEditFlag">value of edit flag source </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Maps each V23 edit flag to the V53 member of the same name. A value not listed falls
            ' out of the Select, and the function then returns the enum's zero value.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.ADDED
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADDED
                Case CEnumDefine.EEditFlag.DELETED
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETED
                Case CEnumDefine.EEditFlag.DERIVED
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DERIVED
                Case CEnumDefine.EEditFlag.DERIVED_AND_PROCESSED
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DERIVED_AND_PROCESSED
                Case CEnumDefine.EEditFlag.PROCESSED
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.PROCESSED
                Case CEnumDefine.EEditFlag.SELECTED
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.SELECTED
                Case CEnumDefine.EEditFlag.UPDATED
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UPDATED
            End Select

        End Function

        ''' <summary>
        ''' change Boolean
        ''' </summary>
        ''' <param name="strParam">value of boolean </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string and Nothing both return False, because Nothing compares equal to ""
            ' in Visual Basic.
            If (strParam = "") Then Return False
            ' CBool accepts "True" or "False" in any case, and numeric text: "0" gives False, "1"
            ' or "-1" gives True. Other text, such as "yes", throws InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class

End Namespace
