' Holds the edit-flag mapping that the V53toV67 converters use to carry a Ver5.3 EditFlag over to
' Ver6.7.
Namespace V53toV67.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V53 edit flag to the V67 member of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            ' result starts at the Ver6.7 enum's zero value. It keeps that value for any flag no
            ' Case names, such as NotRegistered, OnError or OnErrorDuplicate, and no error is
            ' raised.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
            ' Each Case only assigns result, and the single Return below hands back whatever was
            ' set.
            Select Case objEditFlag

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    result = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    result = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    result = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    result = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    result = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    result = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    result = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended

            End Select

            Return result
        End Function
    End Class
End Namespace
