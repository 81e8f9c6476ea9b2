' Maps the V50 edit flag enum onto the V5211 one, member by member by name. The result therefore
' does not depend on the two enums sharing the same underlying numbers.
Imports Plugin2DataObject = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Plugin11DataObject = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V50tov5211.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag) As Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag
        ' Seven members are mapped. Any other value falls through the Select Case without a
        ' Return, so the function yields the zero value of the V5211 EEditFlag type.
        Select Case objEditFlag
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.OnError
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
