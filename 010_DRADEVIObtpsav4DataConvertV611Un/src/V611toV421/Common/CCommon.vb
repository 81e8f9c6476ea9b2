Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V611toV421.Common
Public Class CCommon
    ''' <summary>
    ''' Maps by member name, not numeric value, so the two enums may number their members
    ''' differently. An unknown value returns Nothing, which for an enum is its zero value rather
    ''' than a null, and cannot be told apart from a member that is zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V422.Device.Common.CEnumDefine.EEditFlag) As V421.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag

            Case V422.Device.Common.CEnumDefine.EEditFlag.Add
                Return V421.Device.Common.CEnumDefine.EEditFlag.Add
            Case V422.Device.Common.CEnumDefine.EEditFlag.Keep
                Return V421.Device.Common.CEnumDefine.EEditFlag.Keep
            Case V422.Device.Common.CEnumDefine.EEditFlag.Additional
                Return V421.Device.Common.CEnumDefine.EEditFlag.Additional
            Case V422.Device.Common.CEnumDefine.EEditFlag.Edit
                Return V421.Device.Common.CEnumDefine.EEditFlag.Edit
            Case V422.Device.Common.CEnumDefine.EEditFlag.EditKeypair
                Return V421.Device.Common.CEnumDefine.EEditFlag.EditKeypair
            Case V422.Device.Common.CEnumDefine.EEditFlag.Delete
                Return V421.Device.Common.CEnumDefine.EEditFlag.Delete
            Case V422.Device.Common.CEnumDefine.EEditFlag.DeleteKeypair
                Return V421.Device.Common.CEnumDefine.EEditFlag.DeleteKeypair
            Case Else
                Return Nothing
        End Select

    End Function
End Class
End Namespace
