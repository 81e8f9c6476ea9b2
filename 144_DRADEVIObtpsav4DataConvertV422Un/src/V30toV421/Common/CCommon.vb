' Holds shared helpers used while converting V30 data to V421: one maps the edit-state flag
' between the two enums, and one turns a string into a Boolean.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v3
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V30toV421.Common
''' <summary>
''' Class convert common object for Unity to Unity
''' </summary>
''' <remarks></remarks>
Public Class CCommon

#Region "Methods use chaging data"
    ''' <summary>
    ''' Maps each V30 edit flag to the V421 member of the same name. A value not listed in the cases
    ''' leaves the Select without a Return, so the function yields the V421 enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V30.Device.Common.CEnumDefine.EEditFlag) As V421.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V30.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V421.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V30.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V421.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V421.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V30.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V421.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V30.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V421.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' An empty string, or Nothing (which VB compares equal to ""), gives False. Otherwise CBool
    ''' parses the text, so "True" gives True and "0" gives False. Text that is neither a Boolean
    ''' nor a number raises InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            ChengeBoolean = False
        Else
            ChengeBoolean = CBool(strParam)
        End If
    End Function
#End Region

End Class
End Namespace
