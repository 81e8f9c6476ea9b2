' Converts V51 program-key records into new V401 records, singly or as a whole collection in
' source order. Members are copied by reflection, and then the edit flag is translated.
Namespace v51toV401.Address

    Public Class CProgramKey


        '--- 変換ロジック ---
        Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) As DataObjectV401.Device.Address.CProgramKeyCollection
            Dim dest As New DataObjectV401.Device.Address.CProgramKeyCollection
            For Each sourceItem As DataObjectV51.Device.Address.CProgramKey In sourceList

                dest.Add(Convert(sourceItem))

            Next

            Return dest

        End Function

        Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) As DataObjectV401.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DataObjectV401.Device.Address.CProgramKey
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            ' This runs after the reflective copy, so the translated flag replaces anything
            ' Transfer wrote to EditFlag.
            dest.EditFlag = DataConvertV51.UnityToUnity.v51toV401.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
