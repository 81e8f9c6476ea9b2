' Converts V66 program key entries to V34 entries. Each starts from a defaulted V34 object, which
' is passed with the source to CTransferByReflection.Transfer; the edit flag is then set through
' Common.CCommon.GetEditFlag. The list overload converts each entry in order, with no filtering.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V66toV34.Address

    Public Class CProgramKey

        Public Overloads Shared Function Convert( _
                                    ByVal sourceList As DataObjectV66.Device.Address.CProgramKeyCollection) _
                                    As DataObjectV34.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV34.Device.Address.CProgramKeyCollection()

            ' sourceListの内容をdestListに変換し追加
            For Each source As DataObjectV66.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Overloads Shared Function Convert( _
                                        ByVal source As DataObjectV66.Device.Address.CProgramKey) _
                                        As DataObjectV34.Device.Address.CProgramKey

            Dim destData As Object
            Dim dest As New DataObjectV34.Device.Address.CProgramKey()
            ' SetDefault(True) runs before the transfer, so the destination starts from its
            ' defaults. The edit flag is assigned after the transfer, so the mapped value replaces
            ' anything the transfer wrote there.
            dest.SetDefault(True)
            destData = dest

            'reedit if there be different attribute's copy begin---------->
            CTransferByReflection.Transfer(source, destData)
            'reedit if there be different attribute's copy end------------>

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
