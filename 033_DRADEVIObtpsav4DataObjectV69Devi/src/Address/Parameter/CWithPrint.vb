' Holds a single on/off flag stored as the text "Off" or "On" for XML, with IsEnable as its
' Boolean view. Copy, Equals and SetDefault all work on that one string, and the default is "Off".
Imports System.Xml.Serialization

Namespace Address.Parameter

	<XmlType(TypeName:="WithPrint")> _
	Public Class CWithPrint
		Public Const ComOnOffEnabledOff As String = "Off"
		Public Const ComOnOffEnabledOn As String = "On"

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(value As String)
				myEnable = value
			End Set
		End Property
		Private myEnable As String = ComOnOffEnabledOff

        Public Function Copy() As CWithPrint
            Dim objCopy As New CWithPrint
            With objCopy
                .Enable = Enable
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of the stored text; a null argument throws instead of
        ''' returning False.
        ''' </summary>
        Public Function Equals(objInfo As CWithPrint) As Boolean
            With objInfo
                If (Enable.Equals(.Enable) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub

        ''' <summary>
        ''' Returns True only for the exact text "On", so "on" or an empty string reads as False.
        ''' The setter writes only "On" or "Off", and XmlIgnore keeps this property out of the XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If (myEnable = ComOnOffEnabledOn) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If (value = True) Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
    End Class

End Namespace
