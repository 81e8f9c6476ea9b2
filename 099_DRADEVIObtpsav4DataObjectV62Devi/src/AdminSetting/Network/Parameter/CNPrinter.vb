' Holds one printer entry as three text values for XML serialization, with Copy making a separate
' instance and Equals comparing all three fields in turn. NumberValue is an integer view over the
' same text that Number stores, so both properties read and write one field.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV62.Device.AdminSetting.Network.Parameter")> _
    Public Class CNPrinter
        Private myIndex As String
        Private myName As String
        Private myNumber As String

        Public Sub New()
            myIndex = ""
            myName = ""
            ' The constructor sets every field, so Equals calls String.Equals on non-Nothing
            ' values for a new instance, and Number starts as "0" so it already reads as a number.
            myNumber = "0"
        End Sub

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property Number() As String
            Get
                Return myNumber
            End Get
            Set(ByVal value As String)
                myNumber = value
            End Set
        End Property

        Public Function Copy() As CNPrinter
            Dim tmp As New CNPrinter
            With tmp
                .Index = Me.Index
                .Name = Me.Name
                .Number = Me.Number
            End With
            Return tmp
        End Function

        Public Overloads Function Equals(ByVal objInfo As CNPrinter) As Boolean
            With CType(objInfo, CNPrinter)
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.Number.Equals(.Number) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Kept out of XML because Number already carries the value. Non-numeric text, including an
        ''' empty string, reads as 0, and numeric text such as "12" converts to 12. Setting 7 stores
        ''' "7". Numeric text too large for Integer fails the conversion instead of returning 0.
        ''' </summary>
        <XmlIgnore()> Public Property NumberValue() As Integer
            Get
                If IsNumeric(myNumber) = False Then
                    Return 0
                Else
                    Return myNumber
                End If
            End Get
            Set(ByVal value As Integer)
                myNumber = value
            End Set
        End Property
    End Class

End Namespace
