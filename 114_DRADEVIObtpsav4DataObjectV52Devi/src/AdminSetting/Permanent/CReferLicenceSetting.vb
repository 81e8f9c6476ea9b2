' Wraps the referenced licence group list so it serializes as one XML element whose children are
' each named ReferLicenceGroup, without namespace qualification. Copy replaces the new instance's
' list with the list's own Copy, and Equals defers to the list's Equals.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
	Public Class CReferLicenceSetting

		Private myReferLicenceGroupList As Parameter.CReferLicenceGroupList = New Parameter.CReferLicenceGroupList
		''' <summary>
		''' Without XmlArrayItem, the serializer would name each item after its type. This fixes the
		''' element name to ReferLicenceGroup for CReferLicenceGroup items.
		''' </summary>
		<System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
		System.Xml.Serialization.XmlArrayItemAttribute("ReferLicenceGroup", _
		 GetType(Parameter.CReferLicenceGroup), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property ReferLicenceGroupList() As Parameter.CReferLicenceGroupList
			Get
				Return Me.myReferLicenceGroupList
			End Get
			Set(ByVal Value As Parameter.CReferLicenceGroupList)
				Me.myReferLicenceGroupList = Value
			End Set
		End Property

		Public Function Copy() As CReferLicenceSetting
			Dim newCopy As CReferLicenceSetting = New CReferLicenceSetting

			With newCopy

				.ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy

			End With

			Return newCopy

		End Function

		''' <summary>
		''' objInfo must not be Nothing, and Me must still hold a list, or the comparison throws.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
			With objInfo

				'ReferLicenceGroupList
				If (Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False) Then
					Return False
				End If

			End With

			Return True

		End Function

	End Class
End Namespace
