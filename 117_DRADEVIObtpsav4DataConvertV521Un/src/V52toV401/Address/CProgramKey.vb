' Builds new CProgramKey objects from existing ones, either one at a time or for a whole
' collection. Each result starts from default values, receives every member through a
' reflection-based transfer, and then has its edit flag recomputed.
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV401.Address
    ''' <summary>
    ''' [v4->v5]CProgramKeyUnvコレクション設定変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' [v4->v5]CProgramKeyUnvコレクション設定変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元リスト（v4）</param>
        ''' <returns>変換先リスト（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As Device.Address.CProgramKeyCollection) _
                                                              As Device.Address.CProgramKeyCollection

            ' Each entry runs through the single-item overload in order, so the result has the
            ' same count and order as sourceList.
            Dim dest As New Device.Address.CProgramKeyCollection
            For Each source As Device.Address.CProgramKey In sourceList
                dest.Add(CProgramKey.Convert(source))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' [v4->v5]CProgramKeyUnv設定変換関数
        ''' </summary>
        ''' <param name="source">変換元（v4）</param>
        ''' <returns>変換先（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As Device.Address.CProgramKey) As Device.Address.CProgramKey

            Dim dest As New Device.Address.CProgramKey
            ' Defaults are applied first, so any member the transfer leaves alone keeps its
            ' default. EditFlag is set last, so the GetEditFlag result replaces whatever the
            ' transfer put there.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            'EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
