Imports V30 = DRADEVIO.bt.psa.v3
Imports V40 = DRADEVIO.bt.psa.v4


Namespace V30toV40.Common
Public Class CCommon

    Public Sub New()
        MyBase.New()
    End Sub

#Region " Unity to Unity V30 to V40 "

    ''' <summary>
    ''' Maps each V30 flag to the V40 flag of the same name. A value not listed falls through and
    ''' returns the V40 enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditFlag_NO_EDIT
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EditFlag_NO_EDIT
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditFlag_ADD_NO_EDIT
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EditFlag_ADD_NO_EDIT
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditFlag_DELETE
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EditFlag_DELETE
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditFlag_EDIT
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EditFlag_EDIT
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditFlag_UP
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EditFlag_UP
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditFlag_DOWN
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EditFlag_DOWN
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditFlag_INITIALIZED
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EditFlag_INITIALIZED
        End Select
    End Function

    ''' <summary>
    ''' Nothing and "" both give False, since VB compares Nothing as equal to "". Other text goes
    ''' through VB's String-to-Boolean conversion: "True" or "False" in any case, or a number where
    ''' nonzero is True. Anything else throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If

    End Function
#End Region

End Class
End Namespace
