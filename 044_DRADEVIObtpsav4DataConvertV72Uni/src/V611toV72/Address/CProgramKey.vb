' Converts V611 program key entries to V72 by reflection. The collection overload converts each
' item in order. The single-item overload applies SetDefault(True), copies members with
' CTransferByReflection.Transfer and then overwrites EditFlag with the value mapped by
' CCommon.GetEditFlag.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Namespace V611toV72.Address

    ''' <summary>
    ''' Convert for CProgramKeyCollection 
    ''' </summary>
    Public Class CProgramKey


        ''' <summary>
        ''' Convert for CProgramKeyCollection(複数なので案内するただの葉巻)
        ''' </summary>
        ''' <param name="sourceList">CProgramKeyCollection</param>
        ''' <returns>CProgramKeyCollection</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV611.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection
            ' One V72 entry per source entry, in the same order; an empty list gives an empty
            ' collection.
            Dim dest As New DataObjectV72.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV611.Device.Address.CProgramKey In sourceList

                dest.Add(Convert(source))

            Next

            Return dest

        End Function

        ''' <summary>
        ''' Convert for CProgramKey(本当に仕事してる方) 
        ''' </summary>
        ''' <param name="source">CProgramKey</param>
        ''' <returns>CProgramKey</returns>
        Public Shared Function Convert(ByVal source As DataObjectV611.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey
            Dim dest As New DataObjectV72.Device.Address.CProgramKey
            ' Defaults go first so the reflection copy overwrites them. EditFlag is set after the
            ' copy so the mapped flag replaces whatever Transfer wrote.
            dest.SetDefault(True)

            '全部送る
            CTransferByReflection.Transfer(source, CType(dest, Object))

            '内容物を変換
            dest.EditFlag = DataConvertV72.UnityToUnity.V611toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
