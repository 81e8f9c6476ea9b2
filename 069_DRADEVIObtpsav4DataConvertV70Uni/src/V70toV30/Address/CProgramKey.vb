' Converts V70 program key entries to the V30 format, for a single item or a whole collection.
' Neither overload maps any fields itself. Each hands the V70 value to V70toV31.Convert, passes
' that V31 result to V31toV30.Convert and returns the output.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V31toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV31.Address

Namespace V70toV30.Address

	''' <summary>
	''' プログラムキー相互変換共通クラス
	''' V70--------------------------->V30
	''' </summary>
	''' <remarks></remarks>
	Public Class CProgramKey

        ''' <summary>
        ''' V70 --> V30
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim enumDestList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection

            ' The collection is converted in two whole passes, V70 to V31 and then V31 to V30,
            ' rather than item by item in this method.
            Return V31toV30.Address.CProgramKey.Convert(V70toV31.Address.CProgramKey.Convert(sourceList))
        End Function

        ''' <summary>
        ''' V70 --> V30
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

            ' The same two stages run in the same order as in the collection overload, here
            ' applied to one key.
            Return V31toV30.Address.CProgramKey.Convert(V70toV31.Address.CProgramKey.Convert(source))

        End Function

	End Class

End Namespace
