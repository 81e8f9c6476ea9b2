' Converts V401 CProgramKey data, either a whole collection or a single item, to V30. Each one
' passes through the V401→V31 converter and then the V31→V30 converter. Both overloads are shared
' and keep no state, and each returns the object built by the second step.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Namespace V401toV30.Address
    ''' <summary>
    ''' <para>データ変換クラス[Address.CProgramKey]</para>
    ''' </summary>
    Public Class CProgramKey


        ''' <summary>
        ''' Does nothing; both members are Shared.
        ''' </summary>
        Public Sub New()
            'インスタンス不要
        End Sub


        ''' <summary>
        ''' <para>データオブジェクト[Address.CProgramKey]を変換します。(コレクション単位)</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト(Of[Address.CProgramKey])</param>
        ''' <returns>Of[Address.CProgramKey]</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObject.CProgramKeyCollection) As _
            v3.DataObjectV30.Device.Address.CProgramKeyCollection

            '返品オブジェクト生成
            Dim rtnDest As New v3.DataObjectV31.Device.Address.CProgramKeyCollection
            '項目単位のデータ移送
            rtnDest = UnityToUnity.V401toV31.Address.CProgramKey.Convert(sourceList)
            '新データオブジェクトから旧データオブジェクトへ移送する
            Dim rRtnDest As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            ' The V31 collection from the first step is the only input here; the V30 collection
            ' this call returns is the function's result.
            rRtnDest = V31toV30.Address.CProgramKey.Convert(rtnDest)

            Return rRtnDest

        End Function

        ''' <summary>
        ''' <para>データオブジェクト[Address.CProgramKey]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <returns>変換済みデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObject.CProgramKey) As _
            v3.DataObjectV30.Device.Address.CProgramKey

            '返品オブジェクト生成
            Dim rtnDest As v3.DataObjectV31.Device.Address.CProgramKey
            '項目単位のデータ移送
            rtnDest = UnityToUnity.V401toV31.Address.CProgramKey.Convert(source)
            '新データオブジェクトから旧データオブジェクトへ移送する
            Dim rRtnDest As v3.DataObjectV30.Device.Address.CProgramKey
            ' A single item follows the same two steps, with a V31 CProgramKey as the
            ' intermediate.
            rRtnDest = V31toV30.Address.CProgramKey.Convert(rtnDest)

            Return rRtnDest
        End Function

    End Class
End Namespace
