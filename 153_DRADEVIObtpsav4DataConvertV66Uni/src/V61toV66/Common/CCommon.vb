Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV66

Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V61toV66.Common
Namespace V61toV66.Common
''' <summary>
''' Shared helpers for mapping values between the V61 and V66 formats.
''' </summary>
Public Class CCommon


    ''' <summary>
    ''' Get the Addressbook Operation type
    ''' </summary>
    ''' <param name="objEditFlag">
    ''' </param>
    ''' <returns>DataObjectV66.Device.Common.CEnumDefine.EEditFlag </returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        ' Each V61 edit flag maps to the V66 flag of the same name. A value not listed falls out
        ' of the Select, and the function then returns the V66 enum's zero value.
        Select Case objEditFlag
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.AddBackUp
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddBackUp
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.EditBackUp
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.EditBackUp
            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.ForceDelete
                Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ForceDelete
        End Select

    End Function

End Class
End Namespace
