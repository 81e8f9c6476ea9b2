' Groups three string settings, NumberString, FormNumber and StartNumber, into an XML-serializable
' object. All three start empty. Copy transfers each one to a new instance, and Equals checks them
' in declaration order. Any new field has to be added to the constructor, Copy and Equals
' together, or a copy will not equal its source.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CDistributionNumberInf

        Private myNumberString As String                  ' NumberString
        Private myFormNumber As String                  ' FormNumber
        Private myStartNumber As String                  ' StartNumber

        ''' <summary>
        ''' Every field is set to "" here so that Equals never calls String.Equals on Nothing for a
        ''' freshly built instance, since a field left unset would throw NullReferenceException
        ''' there.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            myNumberString = ""
            '// ADD 2011/11/18 for V3.5 --S
            myFormNumber = ""
            myStartNumber = ""
            '// ADD 2011/11/18 for V3.5 --E
        End Sub

        Public Function Copy() As CDistributionNumberInf
            Dim cInfo As New CDistributionNumberInf

            With cInfo
                .NumberString = NumberString                      ' NumberString
                'UPD Stamp Position 2013/03/11,2013/03/28
                .FormNumber = FormNumber
                .StartNumber = StartNumber
                'UPD Stamp Position 2013/03/11,2013/03/28
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Short-circuits at the first differing field: NumberString "A1" against "a1" returns
        ''' False before FormNumber is checked, since the comparison is ordinal and case-sensitive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDistributionNumberInf) As Boolean
            With objInfo
                If (NumberString.Equals(.NumberString) = False) Then      ' NumberString
                    Return False
                ElseIf (FormNumber.Equals(.FormNumber) = False) Then
                    Return False
                ElseIf (StartNumber.Equals(.StartNumber) = False) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

#Region "プロパティ"
        Public Property NumberString() As String
            Get
                Return myNumberString
            End Get
            Set(ByVal value As String)
                myNumberString = value
            End Set
        End Property
        'UPD Stamp Position 2013/03/11,2013/03/28
        Public Property FormNumber() As String
            Get
                Return myFormNumber
            End Get
            Set(ByVal value As String)
                myFormNumber = value
            End Set
        End Property
        'UPD Stamp Position 2013/03/11,2013/03/28
        Public Property StartNumber() As String
            Get
                Return myStartNumber
            End Get
            Set(ByVal value As String)
                myStartNumber = value
            End Set
        End Property
#End Region

    End Class

End Namespace
