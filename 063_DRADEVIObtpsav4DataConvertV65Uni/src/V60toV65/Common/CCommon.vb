' Translates a V60 edit flag into the V65 enumeration by matching member names rather than numeric
' values. The result stays correct even if the two enums number their members differently.
Imports DRADEVIO.bt.psa.v4
Imports DataObjectV65bt = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataObjectV60bt = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V60toV65.Common
    Public Class CCommon

        ''' <summary>
        ''' convert edit flag to latest version
        ''' </summary>
        ''' <param name="objEditFlag">target object</param>
        ''' <returns>edit flag (latest)</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag) As DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag

            ' New on an enum type yields its default value. That value is returned when the input
            ' matches none of the cases below, because the Select has no Case Else.
            Dim enmCurrentlyValue As New DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V60 members maps to the V65 member of the same name. A V60
            ' value without a case here falls back to the default set above.
            Select Case objEditFlag
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV60bt.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmCurrentlyValue = DataObjectV65bt.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return enmCurrentlyValue

        End Function
    End Class
End Namespace
