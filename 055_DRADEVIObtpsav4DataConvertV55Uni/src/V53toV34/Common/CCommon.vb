Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V53toV34.Common
    ''' <summary>
    ''' Helpers shared by the V53 to V34 converters.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Maps each V53 edit flag to the V34 member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                    Return EEditFlag.Add
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None
                    Return EEditFlag.None
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return EEditFlag.Edit
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return EEditFlag.Delete
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Image_GroupAbbr
                    Return EEditFlag.Image_GroupAbbr
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Image_ProgramKey
                    Return EEditFlag.Image_ProgramKey
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Check
                    Return EEditFlag.Check

            End Select

            ' Any unlisted value falls through to here. For an enum, Nothing is the zero value, so
            ' no error is raised.
            Return Nothing

        End Function


    End Class
End Namespace
