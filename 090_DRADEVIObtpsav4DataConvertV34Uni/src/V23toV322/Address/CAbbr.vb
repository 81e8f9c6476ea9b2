' Converts version 2.3 address abbreviation data to version 3.22 in two hops. The V23toV40
' converter first produces a 4.0 object, and the V40toV322 converter then turns that into 3.22.
' The hop order is fixed, because the second converter accepts only 4.0 types. The caller's dest,
' destList and start index are used only in the second hop.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4

Imports V23DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V40DO = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports V322DO = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports V40Conv = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV40.Address
Imports V322Conv = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV322.Address

Namespace V23toV322.Address

    ''' <summary>
    ''' メールアドレスのコピークラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' アドレスコレクションの変換
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23DO.CAbbrCollection) As V322DO.CAbbrCollection

            Dim v40Target As V40DO.CAbbrCollection
            ' The entire 2.3 list becomes a 4.0 list before any 3.22 work starts.
            v40Target = V40Conv.CAbbr.CreateCollection(sourceList)
            ' The 3.22 collection is built from the 4.0 intermediate, not from the original
            ' source.
            Return V322Conv.CAbbr.CreateCollection(v40Target)

        End Function

        ''' <summary>
        ''' Moveコレクション
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V23DO.CAbbrCollection, _
                                              ByRef destList As V322DO.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim v40Target As V40DO.CAbbrCollection
            ' All of sourceList is converted, whatever the start index.
            v40Target = V40Conv.CAbbr.CreateCollection(sourceList)
            ' Only this hop receives destList and intStartIndex, and its Integer result is
            ' returned unchanged.
            Return V322Conv.CAbbr.MoveCollection(v40Target, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' アドレスの変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23DO.CAbbr, _
                                        ByRef dest As V322DO.CAbbr) As V322DO.CAbbr

            Dim v40Target As V40DO.CAbbr
            ' The 4.0 intermediate gets Nothing as its destination, so the caller's dest plays no
            ' part in this hop.
            v40Target = V40Conv.CAbbr.ConvertItem(source, Nothing)
            ' The ByRef dest takes part only in the 4.0-to-3.22 hop.
            Return V322Conv.CAbbr.ConvertItem(v40Target, dest)

        End Function


    End Class
End Namespace
