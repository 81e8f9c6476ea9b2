Option Strict On
Option Explicit On

'using

Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V63toV71.Common

    ''' <summary>
    ''' Class CCommon
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EEditFlag
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V63.Device.Common.CEnumDefine.EEditFlag) _
                                           As V71.Device.Common.CEnumDefine.EEditFlag

            ' Maps each V63 edit flag to the V71 flag with the same name. A value not listed
            ' leaves ObjResult at the enum's default, which is then returned.
            Dim ObjResult As V71.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V63.Device.Common.CEnumDefine.EEditFlag.Add
                    ObjResult = V71.Device.Common.CEnumDefine.EEditFlag.Add
                Case V63.Device.Common.CEnumDefine.EEditFlag.Delete
                    ObjResult = V71.Device.Common.CEnumDefine.EEditFlag.Delete
                Case V63.Device.Common.CEnumDefine.EEditFlag.Edit
                    ObjResult = V71.Device.Common.CEnumDefine.EEditFlag.Edit
                Case V63.Device.Common.CEnumDefine.EEditFlag.Reset
                    ObjResult = V71.Device.Common.CEnumDefine.EEditFlag.Reset
                Case V63.Device.Common.CEnumDefine.EEditFlag.Sort
                    ObjResult = V71.Device.Common.CEnumDefine.EEditFlag.Sort
                Case V63.Device.Common.CEnumDefine.EEditFlag.Assign
                    ObjResult = V71.Device.Common.CEnumDefine.EEditFlag.Assign
                Case V63.Device.Common.CEnumDefine.EEditFlag.Replace
                    ObjResult = V71.Device.Common.CEnumDefine.EEditFlag.Replace
            End Select
            Return ObjResult
        End Function

    End Class

End Namespace
