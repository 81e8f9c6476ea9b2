' Converts CAbbr address data from the v4.0 object model to the v3.1 model by handing each call to
' the same-named method of the DataConvertV40 V40toV31 Address CAbbr converter and returning its
' result unchanged. The class keeps no state, so its methods can be called in any order.
' CreateCollection, MoveCollection and ConvertItem take the conversion one step at a time, while
' the Convert overloads take a whole collection or a single item in one call. With Option Strict
' On, each delegate result must already have the declared v3.1 type, because implicit narrowing
' conversions are rejected.
Option Strict On
Option Explicit On

Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Address
    ''' <summary>
    ''' Every member is Shared and only forwards, so nothing here needs an instance or keeps
    ''' anything between calls.
    ''' </summary>
    Public Class CAbbr ' UnityToUnity

#Region "Methods"

        ''' <summary>
        ''' Creating the destination collection is left entirely to the delegate; no checks are
        ''' added here, so an empty or Nothing source gets whatever handling the delegate gives it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection

            ' 出力先を作成
            Dim destList As DataObjectV31.Device.Address.CAbbrCollection = DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.CreateCollection(sourceList)

            ' 作成したコレクションを返す
            Return destList

        End Function

        ''' <summary>
        ''' destList is passed ByRef straight through, so if the delegate assigns a new collection
        ''' to it, the caller's own variable ends up holding that new object.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DataObjectV31.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim intItemIndex As Integer = DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

            ' 次のインデックス番号を返す
            Return intItemIndex

        End Function

        ''' <summary>
        ''' dest is ByRef at both levels, so a destination object the delegate creates or replaces
        ''' reaches the caller through dest as well as through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As DataObjectV31.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr

            Dim result As DataObjectV31.Device.Address.CAbbr = DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.ConvertItem(source, dest)

            ' 作成した出力先を返す
            Return result

        End Function

#Region "オーバーロード"

        ''' <summary>
        ''' The compiler picks between this collection overload and the single-item overload below
        ''' from the argument's static type.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DataObjectV31.Device.Address.CAbbrCollection

            ' 出力先を作成
            Dim destList As DataObjectV31.Device.Address.CAbbrCollection = DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.Convert(sourceList)

            ' 作成したコレクションを返す
            Return destList

        End Function

        Public Shared Overloads Function Convert(ByVal source As DataObjectV40.Device.Address.CAbbr) As DataObjectV31.Device.Address.CAbbr

            Dim dest As DataObjectV31.Device.Address.CAbbr = DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.Convert(source)

            ' 作成した出力先を返す
            Return dest

        End Function


#End Region

#End Region

    End Class
End Namespace
