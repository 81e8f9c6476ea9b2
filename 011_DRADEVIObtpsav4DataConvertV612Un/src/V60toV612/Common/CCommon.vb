Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V60toV612.Common
    ''' <summary>
    ''' Represents Common information about device
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Get Edit flag
        ''' </summary>
        ''' <param name="objEditFlag">Edit flag value</param>
        ''' <returns>Return Edit flag value</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Maps each flag by name, so the numeric values of the two enums may differ. A value
            ' not listed falls out of the Select, and the function then returns the default (zero)
            ' value of the v612 enum.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Add
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
                Case CEnumDefine.EEditFlag.Always
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Always
                Case CEnumDefine.EEditFlag.Back
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Back
                Case CEnumDefine.EEditFlag.Copy
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Copy
                Case CEnumDefine.EEditFlag.Follow
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Follow
                Case CEnumDefine.EEditFlag.Front
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Front
                Case CEnumDefine.EEditFlag.None
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None
            End Select
        End Function
    End Class
End Namespace
