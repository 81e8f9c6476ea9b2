' Converts program-key entries from V612 to V515s, singly or per collection, by letting
' CTransferByReflection copy onto a defaulted object and then setting the edit flag explicitly
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address

Namespace V612toV515s.Address
    Public Class CProgramKey

        ''-------------------------------
        '' コレクション変換

        ''' <summary>
        '''  コレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV515s.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV515s.Device.Address.CProgramKeyCollection
            For Each sourceItem As DataObjectV612.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList

        End Function

        Public Overloads Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV515s.Device.Address.CProgramKey

            Dim dest As New DataObjectV515s.Device.Address.CProgramKey
            dest.SetDefault(True)
            ' Runs after SetDefault, so copied values replace defaults and untouched properties
            ' keep them. EditFlag is assigned afterwards so its mapped value wins.
            CTransferByReflection.Transfer(source, DirectCast(dest, Object))

            '変換されないパラメータ
            dest.EditFlag = UnityToUnity.V612toV515s.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
