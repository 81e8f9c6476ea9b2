Imports CEnumDefineV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports CEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V34toV60.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V34 edit flag to the V60 value of the same name. Any other value returns
        ''' Nothing, which for an enum is its zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefineV60.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    Return CEnumDefineV60.EEditFlag.Add
                Case CEnumDefine.EEditFlag.NotUse
                    Return CEnumDefineV60.EEditFlag.NotUse
                Case CEnumDefine.EEditFlag.Delete
                    Return CEnumDefineV60.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Update
                    Return CEnumDefineV60.EEditFlag.Update
                Case CEnumDefine.EEditFlag.ReplaceAdd
                    Return CEnumDefineV60.EEditFlag.ReplaceAdd
                Case CEnumDefine.EEditFlag.Sort
                    Return CEnumDefineV60.EEditFlag.Sort
                Case CEnumDefine.EEditFlag.Init
                    Return CEnumDefineV60.EEditFlag.Init
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Empty text returns False, and so does Nothing, because VB compares Nothing equal to "".
        ''' Any other text goes through CBool, so text CBool cannot read throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

    End Class
End Namespace
