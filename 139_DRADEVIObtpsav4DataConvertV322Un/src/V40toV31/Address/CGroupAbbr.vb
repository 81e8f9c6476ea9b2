Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Address
    Public Class CGroupAbbr

#Region "Methods"

#Region "オーバーロード"

        ''' <summary>
        ''' The compiler picks this overload over the single-item one from the argument's static
        ''' type, and the delegate's collection is returned as it comes.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CGroupAbbrCollection) As DataObjectV31.Device.Address.CGroupAbbrCollection

            ' 出力先を作成
            Dim destList As DataObjectV31.Device.Address.CGroupAbbrCollection = DataConvertV40.UnityToUnity.V40toV31.Address.CGroupAbbr.Convert(sourceList)

            ' 作成したコレクションを返す
            Return destList

        End Function

        Public Shared Overloads Function Convert(ByVal source As DataObjectV40.Device.Address.CGroupAbbr) As DataObjectV31.Device.Address.CGroupAbbr

            Dim dest As DataObjectV31.Device.Address.CGroupAbbr = DataConvertV40.UnityToUnity.V40toV31.Address.CGroupAbbr.Convert(source)

            ' 作成した出力先を返す
            Return dest

        End Function


#End Region

#End Region

    End Class
End Namespace
