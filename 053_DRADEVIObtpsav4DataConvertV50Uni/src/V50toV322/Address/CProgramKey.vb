' Converts V50 program-key entries into V322 ones, singly or as a collection. The collection
' overload adds one converted entry per source entry in order. Each entry is set to defaults,
' filled by reflection-based property transfer, and then has its edit flag mapped.
Namespace V50toV322.Address

    Public Class CProgramKey

#Region "ProgramKeyCollectionMethods"

        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) As DataObjectV322.Device.Address.CProgramKeyCollection

            Dim destList As DataObjectV322.Device.Address.CProgramKeyCollection
            destList = New DataObjectV322.Device.Address.CProgramKeyCollection()

            For Each SourceProgramKey As DataObjectV50.Device.Address.CProgramKey In sourceList

                destList.Add(Convert(SourceProgramKey))
            Next
            Convert = destList

        End Function

        ''' <summary>
        ''' The edit flag is assigned after Transfer, so the mapped value overrides any copied
        ''' value; properties Transfer does not match keep their SetDefault values.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) As DataObjectV322.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As DataObjectV322.Device.Address.CProgramKey = _
                    New DataObjectV322.Device.Address.CProgramKey()

            '直接対応
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            '変換処理
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV322.Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = dest

        End Function

#End Region

    End Class
End Namespace
