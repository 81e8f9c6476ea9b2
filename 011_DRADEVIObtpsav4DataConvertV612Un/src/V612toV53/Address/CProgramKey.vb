' Converts V612 program-key entries to V53. The list overload maps each source entry one-to-one,
' in order. The item overload starts the target from defaults, copies same-named properties by
' reflection, then replaces the edit flag with the value mapped by Common.CCommon.GetEditFlag.
Namespace V612toV53.Address
    Public Class CProgramKey
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">元設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As _
            DataObjectV612.Device.Address.CProgramKeyCollection) As _
            DataObjectV53.Device.Address.CProgramKeyCollection
            Dim lstDestList As New DataObjectV53.Device.Address.CProgramKeyCollection
            For Each objSource As DataObjectV612.Device.Address.CProgramKey In sourceList
                lstDestList.Add(CProgramKey.Convert(objSource))
            Next
            Return lstDestList
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">元設定</param>
        ''' <returns>新設定値</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As _
            DataObjectV612.Device.Address.CProgramKey) As _
            DataObjectV53.Device.Address.CProgramKey
            ' SetDefault(True) runs before the copy, so any V53 property with no same-named V612
            ' counterpart keeps its default value.
            Dim dest As New DataObjectV53.Device.Address.CProgramKey
            'デフォルト設定 
            dest.SetDefault(True)
            With dest
                '同一プロパティへ転写
                Dim temp As Object = dest
                ' The copy runs before the edit flag is assigned, so the mapped flag overrides any
                ' raw flag value that reflection copied.
                CTransferByReflection.Transfer(source, temp)

                ' 編集フラグ
                dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                Return dest
            End With
        End Function
    End Class
End Namespace
