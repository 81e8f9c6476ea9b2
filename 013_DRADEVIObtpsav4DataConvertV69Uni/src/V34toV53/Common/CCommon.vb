' Shared helpers used by the V34-to-V53 converters to map edit flags between the two enum types
' and to turn V34 string switches into V53 Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V34toV53.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V34 edit flag to the V53 member of the same name. A value that matches no case
    ''' returns the enum's zero value, because enmReturn is then never assigned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Dim enmReturn As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Appended
                enmReturn = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case CEnumDefine.EEditFlag.Registered
                enmReturn = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.Deleted
                enmReturn = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case CEnumDefine.EEditFlag.Registered
                enmReturn = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.Registered
                enmReturn = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case CEnumDefine.EEditFlag.Modified
                enmReturn = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case CEnumDefine.EEditFlag.Deleted
                enmReturn = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
        End Select

        Return enmReturn


    End Function

    ''' <summary>
    ''' An empty string yields False, and so does Nothing, which VB's = treats as empty. Any other
    ''' text goes through CType, so "True" or "False" in any case and numeric strings convert, while
    ''' other text throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        Return If(strParam = "", False, CType(strParam, Boolean))

    End Function

End Class
End Namespace
