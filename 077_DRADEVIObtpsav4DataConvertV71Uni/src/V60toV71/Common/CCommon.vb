' Maps the V60 edit flag enumeration to the V71 one. The Imports make the unqualified CEnumDefine
' resolve to the V60 type, while Device.Common resolves through the imported DataObjectV71
' namespace to the V71 type.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V60toV71.Common

    ''' <summary>
    ''' CCommonデータのデータ変換を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' enum EEditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag
            ' Fallback result: New on an enum gives its zero value, which is returned for any
            ' input not listed below, such as a number cast to the enum that matches no member.
            Dim retValue As Device.Common.CEnumDefine.EEditFlag = New Device.Common.CEnumDefine.EEditFlag()
            ' Each of the seven listed V60 members maps to the V71 member of the same name; for
            ' example V60 Deleted returns V71 Deleted, whatever numbers the two enums use
            ' internally.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return retValue
        End Function

    End Class

End Namespace
