' Converts V3.2 group address-book data to V3.1 for one group or a whole collection. Each of the
' two Convert overloads forwards to the overload of the same name on the library's
' V32toV31.Address.CGroupAbbr.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address


Namespace V32toV31.Address


    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr
         
        ''' <summary>
        ''' ２つのデータオブジェクト間での グループアドレス帳 コレクションコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' Collection overload. The long path avoids binding to this class's own Convert.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間での グループアドレス帳 アイテム データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            ' Single-group overload; the library result is returned unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(source)
        End Function

    End Class

End Namespace
