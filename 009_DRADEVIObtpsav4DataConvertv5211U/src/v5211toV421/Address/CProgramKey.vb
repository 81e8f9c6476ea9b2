' Converts V5211 program keys to V421 ones, keeping their order. Each key starts from
' SetDefault(True) and has matching properties copied by CTransferByReflection.Transfer. It then
' takes the edit flag mapped by GetEditFlag, which overrides any value the transfer copied.
Namespace v5211toV421.Address

    Public Class CProgramKey

#Region "リストの変換"
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV421.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV421.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV5211.Device.Address.CProgramKey In sourceList
                destList.Add(CProgramKey.Convert(source))
            Next

            Convert = destList

        End Function

#End Region

#Region "個別関数"

        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV421.Device.Address.CProgramKey

            Dim objRet As Object
            Dim ret As New DataObjectV421.Device.Address.CProgramKey
            ' Defaults are set first, so properties the transfer leaves untouched still hold their
            ' default values.
            ret.SetDefault(True)
            objRet = ret
            CTransferByReflection.Transfer(source, objRet)
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Convert = ret

        End Function

#End Region

    End Class

End Namespace
