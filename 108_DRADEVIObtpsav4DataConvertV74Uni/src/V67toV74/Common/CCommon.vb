Namespace V67toV74.Common
Public Class CCommon

#Region "GetEditFlag"

    ''' <summary>Enum, Collectionなど実体に保持している場合のCDtoSに利用します</summary>
    ''' <param name="objEditFlag">変換するEditFlag</param>
    ''' <returns>変換済みEditFlag</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
        ' Values are mapped by name, so the two enums may number their members differently. A
        ' value not listed skips every Case, and the enum's zero value is returned.
        Dim ReturnValue As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Add
                ReturnValue = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NonEdit
                ReturnValue = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NonEdit
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Update
                ReturnValue = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Update
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Initialize
                ReturnValue = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Initialize
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Delete
                ReturnValue = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.IndividualData
                ReturnValue = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.IndividualData
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Copy
                ReturnValue = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Copy
        End Select

        Return ReturnValue

    End Function

#End Region


End Class
End Namespace
