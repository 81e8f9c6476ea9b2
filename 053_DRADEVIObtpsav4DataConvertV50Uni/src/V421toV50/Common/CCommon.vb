' Maps each V421 edit-state value to the V50 member of the same name.
Imports Obj421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports Obj50 = DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V421toV50.Common
Public Class CCommon

#Region "Public Method"
#Region "GetEditFlag"
    ''' <summary>
    ''' エディット状態取得処理
    ''' </summary>
    ''' <param name="objEditFlag">エディットモード(V421)</param>
    ''' <returns>エディットモード(V50)</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As Obj421.Device.Common.CEnumDefine.EEditFlag) As Obj50.Device.Common.CEnumDefine.EEditFlag
        ' Left unassigned, so any V421 value not matched below returns the V50 enum member whose
        ' underlying value is zero.
        Dim objEdit50 As Obj50.Device.Common.CEnumDefine.EEditFlag

        ' Cases match by member name rather than by number, so the mapping stays correct even if
        ' the two enums number their members differently.
        Select Case objEditFlag
            Case Obj421.Device.Common.CEnumDefine.EEditFlag.Modified
                Return Obj50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case Obj421.Device.Common.CEnumDefine.EEditFlag.Appended
                Return Obj50.Device.Common.CEnumDefine.EEditFlag.Appended
            Case Obj421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return Obj50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case Obj421.Device.Common.CEnumDefine.EEditFlag.Registered
                Return Obj50.Device.Common.CEnumDefine.EEditFlag.Registered
            Case Obj421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return Obj50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case Obj421.Device.Common.CEnumDefine.EEditFlag.OnError
                Return Obj50.Device.Common.CEnumDefine.EEditFlag.OnError
            Case Obj421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return Obj50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return objEdit50
    End Function
#End Region

#End Region

End Class
End Namespace
