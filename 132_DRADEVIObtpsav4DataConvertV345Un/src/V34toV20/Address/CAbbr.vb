' Converts V34 CAbbr address data down to V20 by chaining three single-step converters in turn:
' V34 to V30, V30 to V23 and V23 to V20. No field is set here. Collections pass through the first
' two steps into fresh intermediate collections, and only the last step sees the caller's
' destination. MoveCollection therefore hands a complete V23 collection, together with the
' caller's list and start index, to the V23-to-V20 MoveCollection and passes its return value
' back.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity

Namespace V34toV20.Address
	Public Class CAbbr
		'--------- for collection
		''' <summary>
		''' Convert V34 Collection to V20 Collection after create collection 
		''' </summary>
		Public Shared Function CreateCollection( _
					ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection _
					) _
				As DataObject.Device.Address.CAbbrCollection

            '-----------------------------------------
            'create collection
            '-----------------------------------------
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
                    V30toV23.Address.CAbbr.CreateCollection( _
                    V34toV30.Address.CAbbr.CreateCollection(sourceList)))

        End Function

		''' <summary>
		''' Convert V34 Collection to V20 Collection after collection replace 
		''' </summary>
		Public Shared Function MoveCollection( _
					ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, _
					ByRef destList As DataObject.Device.Address.CAbbrCollection, _
					ByVal intStartIndex As Integer _
					) _
				As Integer

            '-----------------------------------------
            'create collection
            '-----------------------------------------
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
                        V30toV23.Address.CAbbr.CreateCollection( _
                        V34toV30.Address.CAbbr.CreateCollection( _
                                sourceList)), _
                                destList, _
                                intStartIndex)

		End Function

		''' <summary>
		''' Convert V34 CAbbr to V20CAbbr
		''' </summary>
		Public Shared Function ConvertItem( _
						ByVal source As DataObjectV34.Device.Address.CAbbr, _
						ByRef dest As DataObject.Device.Address.CAbbr _
						) _
					As DataObject.Device.Address.CAbbr

            ' Both intermediate objects are created fresh by passing Nothing; only the final
            ' V23-to-V20 step receives the caller's dest.
            Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                        V30toV23.Address.CAbbr.ConvertItem(
                            V34toV30.Address.CAbbr.ConvertItem(source, Nothing), _
                            Nothing), _
                        dest)

		End Function
	End Class
End Namespace
