' Maps the V30 edit-status enumeration to the EmPPh10 one so that the track and user converters
' can carry each record's edit state across. Members are matched by name through Select Case, so
' the mapping does not depend on the two enumerations sharing numeric values.
Imports DRADEVIO.bt.psa.v3.DataConvertEmPPh10.UnityToEmP.V30toEmPPh10.UserAuth

Namespace UnityToEmP.V30toEmPPh10.Common

    ''' <summary>
    ''' 共通Utilityクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集状況設定
        ''' </summary>
        ''' <param name="src"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal src As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag

            Dim dst As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag
            ' Seven members are matched one to one; for example, V30 Modified becomes EmPPh10
            ' Modified. A source value not listed here leaves dst at the enumeration's zero value,
            ' which is returned without any error.
            Select Case src
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    dst = DataObjectEmPPh10.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
            ' A member added to either enumeration needs its own Case above, otherwise it falls to
            ' that zero value.
            Return dst

        End Function

    End Class

End Namespace
