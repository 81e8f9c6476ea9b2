' Holds one print counter as a type label and a count, both kept as text, with a member-wise Copy
' and Equals.
Namespace AdminInfo.Counter.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo
        ''' <summary>
        ''' Count is stored as a string and never parsed, so Equals compares its text: "0100" and
        ''' "100" are different.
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
        ''' Needed by XmlSerializer, which creates instances through a public parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Both members are immutable strings, so this copy shares nothing that can change with the
        ''' original.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfo
            Dim objNewInfo As New CPrintCounterInfo
            With objNewInfo
                .Type = Type
                .Count = Count
            End With
            Return objNewInfo
        End Function


        ''' <summary>
        ''' The comparison is ordinal and case-sensitive and stops at the first differing member. A
        ''' Nothing argument throws NullReferenceException at the first member read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean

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
