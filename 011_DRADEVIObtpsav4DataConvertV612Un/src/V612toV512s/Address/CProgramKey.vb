' Converts program key entries from the V612 objects to the V512s objects, every entry and with no
' filtering. Each target starts from SetDefault(True) and receives the source's members through
' CTransferByReflection.Transfer. EditFlag is then mapped through GetEditFlag, which replaces any
' value Transfer left there. The collection overload keeps the source order.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V612toV512s.Address
    ''' <summary>
    ''' ProgramKey変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        ''' <summary>
        ''' 以下のオブジェクトにのみ対応
        ''' Device.Address.CProgramKeyCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV512s.Device.Address.CProgramKeyCollection
            Dim retVal As New DataObjectV512s.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV612.Device.Address.CProgramKey In sourceList
                ' One target is added for each source, so the result count always equals the
                ' source count.
                retVal.Add(Convert(source))
            Next

            Return retVal

        End Function
        ''' <summary>
        ''' 以下のオブジェクトにのみ対応
        ''' Device.Address.CProgramKey
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV512s.Device.Address.CProgramKey
            Dim dest As New DataObjectV512s.Device.Address.CProgramKey
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = DataConvertV612.UnityToUnity.V612toV512s.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
