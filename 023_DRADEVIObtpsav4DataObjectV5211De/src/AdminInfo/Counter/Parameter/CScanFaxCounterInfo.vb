' Holds one scan or fax counter as a type label and a count, both stored as text, with a
' member-wise Copy and Equals.
Namespace AdminInfo.Counter.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo
        ''' <summary>
        ''' Empty defaults let a new instance be compared at once. Count is never parsed, so "7" and
        ''' "007" compare unequal.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        ''' <summary>
        ''' Public and parameterless so XmlSerializer can create the object.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copying string references is enough here, since strings cannot change after creation.
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfo
            Dim objNewInfo As New CScanFaxCounterInfo
            With objNewInfo
                .Type = Type
                .Count = Count
            End With
            Return objNewInfo
        End Function


        ''' <summary>
        ''' Type is checked before Count, with ordinal case-sensitive equality, and the method
        ''' returns False at the first mismatch. A Nothing argument throws NullReferenceException on
        ''' the first read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean

            With objInfo

                'Type
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Count
                If Me.Count.Equals(.Count) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
