' Keeps used-sheet counter lists for full-color, black and double-color output, each created by
' its field initializer instead of a constructor. Copy replaces a new object's lists with copies
' of Me's. Equals compares the three lists in that order and stops at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo")> Public Class CPaperSheetInfo
		''' <summary>
		''' Initialized here, so a new or XML-deserialized object holds a list object rather than
		''' Nothing. Setting Nothing through the property would make Copy and Equals throw.
		''' </summary>
		Private myFullColorCounterList As New Counter.CPaperSheetInfoList
		Public Property FullColorCounterInfoList() As Counter.CPaperSheetInfoList
			Set(ByVal Value As Counter.CPaperSheetInfoList)
				myFullColorCounterList = Value
			End Set
			Get
				Return myFullColorCounterList
			End Get
		End Property
		Private myBlackCounterList As New Counter.CPaperSheetInfoList
		Public Property BlackCounterInfoList() As Counter.CPaperSheetInfoList
			Set(ByVal Value As Counter.CPaperSheetInfoList)
				myBlackCounterList = Value
			End Set
			Get
				Return myBlackCounterList
			End Get
		End Property
		Private myDoubleColorCounterList As New Counter.CPaperSheetInfoList
		Public Property DoubleColorCounterInfoList() As Counter.CPaperSheetInfoList
			Set(ByVal Value As Counter.CPaperSheetInfoList)
				myDoubleColorCounterList = Value
			End Set
			Get
				Return myDoubleColorCounterList
			End Get
		End Property

		Public Function Copy() As CPaperSheetInfo
			Dim obj As New CPaperSheetInfo
			With obj
				.FullColorCounterInfoList = FullColorCounterInfoList.Copy()
				.BlackCounterInfoList = BlackCounterInfoList.Copy()
				.DoubleColorCounterInfoList = DoubleColorCounterInfoList.Copy()
			End With
			Return obj
		End Function

        Public Function Equals(objInfo As CPaperSheetInfo) As Boolean
            ' _This is only another name for objInfo. objInfo must not be Nothing, because the
            ' With block reads its members.
            Dim _This As CPaperSheetInfo = objInfo
            With _This
                If Not FullColorCounterInfoList.Equals(.FullColorCounterInfoList) Then Return False
                If Not BlackCounterInfoList.Equals(.BlackCounterInfoList) Then Return False
                If Not DoubleColorCounterInfoList.Equals(.DoubleColorCounterInfoList) Then Return False
            End With
            Return True
        End Function

	End Class
End Namespace
