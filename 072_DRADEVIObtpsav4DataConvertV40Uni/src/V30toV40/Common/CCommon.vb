' Shared helpers for the V30 to V40 converters. They map edit flags between the two enum types and
' turn the string flags of V30 into the Booleans of V40.
Imports V30 = DRADEVIO.bt.psa.v3
Imports V40 = DRADEVIO.bt.psa.v4


Namespace V30toV40.Common
Public Class CCommon

    Public Sub New()
        MyBase.New()
    End Sub

#Region " Unity to Unity V30 to V40 "

    ''' <summary>
    ''' Maps each flag to the V40 member of the same name. A value outside the seven listed cases
    ''' matches no branch, so the function returns the default zero value of the V40 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                GetEditFlag = V40.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        End Select
    End Function

    ''' <summary>
    ''' An empty string, or Nothing (VB treats Nothing = "" as true), gives False. Any other text
    ''' goes through the VB string-to-Boolean conversion. "True" and "False" match in any case, and
    ''' numeric text is True when it is nonzero, so "0" gives False. Any other text throws
    ''' InvalidCastException.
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
