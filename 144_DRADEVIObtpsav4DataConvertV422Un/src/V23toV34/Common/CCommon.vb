' Holds shared helpers for V23-to-V34 conversion: an edit flag mapping between the V23 and V34
' enums, and a string-to-Boolean parser that treats empty text as False. Both are stateless.
#Region " Imports "
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device

Imports CEnumDefine23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports CEnumDefine30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports CEnumDefine34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine
#End Region

Namespace V23toV34.Common
Public Class CCommon
#Region " Methods "
    ''' <summary>
    ''' Maps each V23 edit flag to the V34 member of the same name. Any value outside the seven
    ''' cases leaves MyRtv at its default, the zero value of the V34 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine23.EEditFlag) As CEnumDefine34.EEditFlag
        Dim MyRtv As CEnumDefine34.EEditFlag

        Select Case objEditFlag
            Case CEnumDefine23.EEditFlag.Modified
                MyRtv = CEnumDefine34.EEditFlag.Modified
            Case CEnumDefine23.EEditFlag.Appended
                MyRtv = CEnumDefine34.EEditFlag.Appended
            Case CEnumDefine23.EEditFlag.Deleted
                MyRtv = CEnumDefine34.EEditFlag.Deleted
            Case CEnumDefine23.EEditFlag.Registered
                MyRtv = CEnumDefine34.EEditFlag.Registered
            Case CEnumDefine23.EEditFlag.NotRegistered
                MyRtv = CEnumDefine34.EEditFlag.NotRegistered
            Case CEnumDefine23.EEditFlag.OnError
                MyRtv = CEnumDefine34.EEditFlag.OnError
            Case CEnumDefine23.EEditFlag.OnErrorDuplicate
                MyRtv = CEnumDefine34.EEditFlag.OnErrorDuplicate
        End Select

        Return MyRtv
    End Function

    ''' <summary>
    ''' Returns False for "" and also for Nothing, because VB string equality treats Nothing as
    ''' empty.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim MyRtv As Boolean

        If strParam = "" Then
            MyRtv = False
        Else
            ' Uses VB conversion rules, so "True" or "false" in any case are accepted and numeric
            ' text gives True when nonzero. Any other text throws InvalidCastException.
            MyRtv = CType(strParam, Boolean)
        End If

        Return MyRtv
    End Function
#End Region
End Class
End Namespace
