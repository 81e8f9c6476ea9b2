' Converts program key settings from 4.1 to 3.0, either as a collection or as a single key, by
' feeding the 4.1-to-3.1 converter into the 3.1-to-3.0 converter. The 3.1 object is only an
' intermediate.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports CAddress41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports CAddress30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports CConv41to31 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31
Imports CConv31to30 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30

Namespace V41toV30.Address
    ''' <summary>
    ''' プログラムキー転送
    ''' </summary>
    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal sourceList As CAddress41.CProgramKeyCollection) As CAddress30.CProgramKeyCollection
            Return CConv31to30.Address.CProgramKey.Convert(CConv41to31.Address.CProgramKey.Convert(sourceList))
        End Function

        ' プログラムキー設定
        Public Overloads Shared Function Convert(ByVal source As CAddress41.CProgramKey) As CAddress30.CProgramKey
            ' A single key takes the same two steps as the collection overload above it.
            Return CConv31to30.Address.CProgramKey.Convert(CConv41to31.Address.CProgramKey.Convert(source))
        End Function

    End Class
End Namespace
