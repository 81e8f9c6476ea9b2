' Converts small shared values from V23 to V401. An edit-state flag becomes the V401 flag of the
' same name, and a text setting becomes a Boolean, with empty text read as False. Both methods are
' Shared and stateless, so they can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Namespace V23toV401.Common


Public Class CCommon


    ''' <summary>
    ''' The flag is matched by member name rather than numeric value, so each V401 flag keeps the
    ''' meaning of its V23 counterpart. A flag added to either enum needs its own Case and Return
    ''' here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag
        Select Case (objEditFlag)
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended)
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
            Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
            Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
            Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
            Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
            Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Return DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted)
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified)
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered)
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified)
            Case (DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified)
        End Select
    End Function

    ''' <summary>
    ''' Gives the Boolean form of a stored text value, for settings the V401 model types as Boolean.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing compares equal to "" in Visual Basic, so a missing string and an empty one both
        ' give False here.
        If strParam = "" Then
            Return False
        Else
            ' CBool reads "true" or "FALSE" in any letter case and numeric text, where "0" gives
            ' False and "-1" gives True. Any other text, such as "yes", throws
            ' InvalidCastException to the caller.
            Return (CBool(strParam))
        End If
    End Function

End Class


End Namespace
