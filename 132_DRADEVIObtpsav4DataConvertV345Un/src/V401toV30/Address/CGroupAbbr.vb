' Converts V401 CGroupAbbr data, either a whole collection or a single item, to V30. Each one
' passes through the V401→V31 converter and then the V31→V30 converter. Both overloads are shared
' and stateless, and each returns the V30 object built by the second step.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Namespace V401toV30.Address
    ''' <summary>
    ''' <para>データ変換クラス[Address.CGroupAbbr]</para>
    ''' </summary>
    Public Class CGroupAbbr


        ''' <summary>
        ''' Does nothing; both members are Shared.
        ''' </summary>
        Public Sub New()
            'インスタンス不要
        End Sub


        ''' <summary>
        ''' <para>データオブジェクト[Address.CGroupAbbr]を変換します。(コレクション単位)</para>
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト(Of[Address.CGroupAbbr])</param>
        ''' <returns>Of[Address.CGroupAbbr]</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObject.CGroupAbbrCollection) As _
            v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            '返品オブジェクト生成
            Dim rtnDest As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            '項目単位のデータ移送
            rtnDest = UnityToUnity.V401toV31.Address.CGroupAbbr.Convert(sourceList)
            'V31cからV30cへの移送
            Dim rRtnDest As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            ' The V31 collection produced by the first step goes to the V31→V30 converter, and
            ' that converter's result is returned.
            rRtnDest = V31toV30.Address.CGroupAbbr.Convert(rtnDest)
            Return rRtnDest

        End Function

        ''' <summary>
        ''' <para>データオブジェクト[Address.CGroupAbbr]を変換します。</para>
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <returns>変換済みデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObject.CGroupAbbr) As _
            v3.DataObjectV30.Device.Address.CGroupAbbr

            '返品オブジェクト生成
            Dim rtnDest As v3.DataObjectV31.Device.Address.CGroupAbbr
            '項目単位のデータ移送
            rtnDest = UnityToUnity.V401toV31.Address.CGroupAbbr.Convert(source)
            'V31cからV30cへの移送
            Dim rRtnDest As v3.DataObjectV30.Device.Address.CGroupAbbr
            ' A single item takes the same two steps, with a V31 CGroupAbbr as the intermediate.
            rRtnDest = V31toV30.Address.CGroupAbbr.Convert(rtnDest)

            Return rRtnDest
        End Function

    End Class
End Namespace
