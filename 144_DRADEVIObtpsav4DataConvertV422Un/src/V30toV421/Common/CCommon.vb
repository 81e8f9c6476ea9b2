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
    ''' Each flag maps to the value of the same name. An unlisted value falls through, and the
    ''' function then returns the enum's default, zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V30.Device.Common.CEnumDefine.EEditFlag) As V421.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V30.Device.Common.CEnumDefine.EEditFlag.ADD
                Return V421.Device.Common.CEnumDefine.EEditFlag.ADD
            Case V30.Device.Common.CEnumDefine.EEditFlag.NONE
                Return V421.Device.Common.CEnumDefine.EEditFlag.NONE

            Case V30.Device.Common.CEnumDefine.EEditFlag.EDIT
                Return V421.Device.Common.CEnumDefine.EEditFlag.EDIT

            Case V30.Device.Common.CEnumDefine.EEditFlag.DELETE
                Return V421.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case V30.Device.Common.CEnumDefine.EEditFlag.COPY
                Return V421.Device.Common.CEnumDefine.EEditFlag.COPY
            Case V30.Device.Common.CEnumDefine.EEditFlag.EDITPASSWORD
                Return V421.Device.Common.CEnumDefine.EEditFlag.EDITPASSWORD
            Case V30.Device.Common.CEnumDefine.EEditFlag.EACH_DELETE
                Return V421.Device.Common.CEnumDefine.EEditFlag.EACH_DELETE
        End Select
    End Function

    ''' <summary>
    ''' An empty string or Nothing gives False. Otherwise CBool applies, so "True" or "1" gives
    ''' True, "0" gives False, and text such as "yes" throws InvalidCastException.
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
