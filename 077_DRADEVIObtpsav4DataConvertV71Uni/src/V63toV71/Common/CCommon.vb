' Translates the V63 edit-flag enumeration into the V71 one by matching each member to the V71
' member of the same name.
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

            ' Never assigned, so it holds the V71 enum's default zero value; that is what comes
            ' back for any V63 value not listed in the cases.
            Dim ObjResult As V71.Device.Common.CEnumDefine.EEditFlag
            ' Matching by member instead of casting the number keeps the result right even if the
            ' two enums number a state differently; each of the seven listed states returns at
            ' once.
            Select Case objEditFlag
                Case V63.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V63.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V63.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V63.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V63.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return ObjResult
        End Function

    End Class

End Namespace
