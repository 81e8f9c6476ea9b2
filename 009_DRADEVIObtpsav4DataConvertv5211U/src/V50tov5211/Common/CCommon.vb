Imports Plugin2DataObject = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Plugin11DataObject = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V50tov5211.Common
''' <summary>
''' Maps edit flags from the V50 object model to the V5211 one, one to one by name. Each enum value
''' is shared by name only, so a value added to either enum needs its own Case here.
''' </summary>
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag) As Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Add
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Add
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.None
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.None
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Change
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Change
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Delete
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Delete
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Copy
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Copy
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.Move
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.Move
            Case Plugin2DataObject.Device.Common.CEnumDefine.EEditFlag.NoChange
                ' A value with no Case reaches End Function and returns the default value of the
                ' target enum.
                Return Plugin11DataObject.Device.Common.CEnumDefine.EEditFlag.NoChange
        End Select
    End Function
End Class
End Namespace
