' Turns v3.1 values into their v6.9 forms for the other converters. GetEditFlag maps one edit-flag
' enum onto the other member by member. ChengeBoolean turns the string flags held by v3.1 objects
' into Booleans, with an empty string read as False.
Namespace V31toV69.Common
''' <summary>
''' Class name: CCommon
''' Description：Convert object common method
''' Create User: v4 Developer Team
''' Create Date: Nov 16, 2011
''' Change History：
'''     2011/11/16
''' </summary>
''' <remarks></remarks>
Public Class CCommon
    ''' <summary>
    ''' Function name: GetEditFlag
    ''' Description：Change EEditFlag
    ''' Create User: v4 Developer Team
    ''' Create Date: Nov 16, 2011
    ''' Change History：
    '''     2011/11/16
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
        ' A source value that matches none of the cases leaves enmReturn at its default, so the
        ' enum member whose underlying value is zero is returned.
        Dim enmReturn As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                enmReturn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                enmReturn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                enmReturn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                enmReturn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                enmReturn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                enmReturn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                enmReturn = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select
        Return enmReturn
    End Function

    Public Shared Function ChengeBoolean(strParam As String) As Boolean
        ' In Visual Basic, Nothing compares equal to an empty string, so a missing value also
        ' gives False instead of reaching CBool.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True" or "False" in any letter case, and numeric text, so "0" gives
            ' False and "1" or "-1" gives True; any other text throws InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
