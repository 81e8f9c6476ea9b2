Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53toV30.Common
    ''' <summary>
    ''' Maps edit flags between the two formats.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Each known flag maps to the member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.CONFLICT
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.CONFLICT
                Case CEnumDefine.EEditFlag.EDITED
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EDITED
                Case CEnumDefine.EEditFlag.NONE
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NONE
                Case CEnumDefine.EEditFlag.REGISTED
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.REGISTED
                Case CEnumDefine.EEditFlag.REGISTING
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.REGISTING
                Case CEnumDefine.EEditFlag.UNREGISTED
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.UNREGISTED
                Case CEnumDefine.EEditFlag.UNREGISTING
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.UNREGISTING
                Case Else
                    ' Any other value returns the older enum's default, its underlying zero,
                    ' instead of throwing.
                    Dim nullEditFlag As New DataObjectV30.Device.Common.CEnumDefine.EEditFlag
                    Return nullEditFlag
            End Select

        End Function

    End Class
End Namespace
