' Shared helpers used by the V31-to-V612 converters. One maps the V31 edit-flag enum onto the V612
' member of the same name, and the other turns flag text into a Boolean; neither keeps any state.
Option Strict Off
Option Explicit On 
Namespace V31toV612.Common
''' <summary>
''' ‹¤’Ê•ÏŠ·
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' Enumî•ñ•ÏŠ·ˆ—
    ''' </summary>
    ''' <param name="objEditFlag">•ÏŠ·Œ³</param>
    ''' <returns>•ÏŠ·æ</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
        ' flag starts at the enum's default zero value, and that value is returned for any input
        ' that matches none of the cases.
        Dim flag As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
        'Enumî•ñ•ÏŠ·
        Select Case objEditFlag
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                flag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                flag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                flag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                flag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                flag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                flag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Is = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                flag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
        End Select

        Return flag
    End Function

    ''' <summary>
    ''' •¶š–ñ¨”’l•ÏŠ·ˆ—
    ''' </summary>
    ''' <param name="strParam">••¶š</param>
    ''' <returns>à”’l</returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim retValue As Boolean
        retValue = False

        ' In Visual Basic a Nothing string also compares equal to "", so a missing value returns
        ' False instead of reaching CBool.
        If strParam = "" Then
            retValue = False
        Else
            ' CBool accepts "True" or "False" in any letter case, or a number where non-zero means
            ' True; other text throws InvalidCastException, which is not caught here and reaches
            ' the caller.
            retValue = CBool(strParam)
        End If

        Return retValue

    End Function

End Class
End Namespace
