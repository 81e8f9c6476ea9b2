Imports V50Obj = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V30Obj = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V50toV30.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each v5.0 edit flag to the v3.0 member of the same name. A value not listed falls
        ''' out of the Select and returns the enum's default, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V50Obj.Device.Common.CEnumDefine.EEditFlag) As V30Obj.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Current
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Current
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Initialize
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Initialize
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Copy
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Copy
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.InitCopy
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.InitCopy
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Specified
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Specified
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Download
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Download
                Case V50Obj.Device.Common.CEnumDefine.EEditFlag.Upload
                    Return V30Obj.Device.Common.CEnumDefine.EEditFlag.Upload
            End Select
        End Function
    End Class

End Namespace
