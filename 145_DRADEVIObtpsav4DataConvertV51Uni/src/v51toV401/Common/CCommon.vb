Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace v51toV401.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each edit flag member by name, not by numeric value. A value not listed leaves o at
        ''' its default of zero in the target enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim o As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            ' A new member added to the source enum needs a case here, or it falls through to the
            ' default.
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Add
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.None
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Delete
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Update
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Insert
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Insert
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Error_Retrieve
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Error_Retrieve
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Error_Update
                    o = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Error_Update
            End Select
            Return o
        End Function


    End Class
End Namespace
