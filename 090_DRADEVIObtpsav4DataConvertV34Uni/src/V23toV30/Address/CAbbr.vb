' Converts version 2.3 address abbreviation data to version 3.0. Each method passes its arguments
' straight to the same-named method of the CAbbr class in the v3 DataConvertV30 V23toV30 converter
' and returns that result, so this class adds no logic of its own.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3

Imports V23DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V23toV30.Address

    ''' <summary>
    ''' メールアドレスのコピークラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' アドレスコレクションの変換
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V23DO.CAbbrCollection) As V30DO.CAbbrCollection

            ' The whole collection conversion is done by the v3 converter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' Moveコレクション
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V23DO.CAbbrCollection, _
                                              ByRef destList As V30DO.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' The ByRef destList and the start index go through as given, and the v3 converter's
            ' Integer result is returned.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' アドレスの変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23DO.CAbbr, _
                                        ByRef dest As V30DO.CAbbr) As V30DO.CAbbr

            ' The ByRef dest is passed on to the v3 converter unchanged.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function
    End Class
End Namespace
