' Holds one program-key text and its list of program page names as an XML-serializable value
' object. The constructor leaves both members non-Nothing. Copy builds an independent instance by
' copying the text and delegating to CProgramPageNameList.Copy for the list. Equals compares the
' text first and the list second.
Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(Namespace := "DataObjectV54.Device.Address.Parameter")> Public Class CProgramPageNameInf
		Private myProgramKeyPerPage as String
		Private myProgramPageNameList as CProgramPageNameList

		'********************Parameter Start******************************
		Public Property ProgramKeyPerPage() as String
			Get
				Return Me.myProgramKeyPerPage
			End Get
			Set(ByVal Value as String)
				Me.myProgramKeyPerPage= Value
			End Set
		End Property

		Public Property ProgramPageNameList() as CProgramPageNameList
			Get
				Return Me.myProgramPageNameList
			End Get
			Set(ByVal Value as CProgramPageNameList)
				Me.myProgramPageNameList = Value
			End Set
		End Property
		'********************Parameter End********************************

		Public Sub New()
			' Non-Nothing starting values let Copy and Equals run on a fresh instance without a
			' NullReferenceException.
			Me.myProgramKeyPerPage=""
			Me.myProgramPageNameList=New CProgramPageNameList
		End Sub

        Public Function Copy() As CProgramPageNameInf
            Dim objInfo As New CProgramPageNameInf 'Return Value
            With objInfo
                .ProgramKeyPerPage = Me.ProgramKeyPerPage
                .ProgramPageNameList=Me.ProgramPageNameList.Copy
            End With
            Return objInfo
        End Function

		Overloads Function Equals(ByVal objInfo As CProgramPageNameInf) As Boolean
			Dim tmpProgramPageNameInf As CProgramPageNameInf = objInfo		'ʂ

			' String.Equals here is ordinal and case-sensitive. objInfo must not be Nothing, since
			' its members are read directly.
			If Me.ProgramKeyPerPage.Equals(tmpProgramPageNameInf.ProgramKeyPerPage) = False Then Return fAlse
			If Me.ProgramPageNameList.Equals(tmpProgramPageNameInf.ProgramPageNameList) = False Then Return fAlse

			Return True
		End Function
    End Class

End Namespace
