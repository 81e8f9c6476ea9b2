' Keeps one total counter as a text type and a text count, with a member-wise Copy and an Equals
' that checks both members.
Namespace AdminInfo.Counter.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo
        ''' <summary>
        ''' Both members start as empty text so Equals can call String.Equals on them. A setter
        ''' given Nothing would make that call throw.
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
        ''' XmlSerializer requires this public parameterless constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Both members are strings and immutable, so the new instance is independent of this one.
        ''' </summary>
        Public Function Copy() As CTotalCounterInfo
            Dim objNewInfo As New CTotalCounterInfo
            With objNewInfo
                .Type = Type
                .Count = Count
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' The count is compared as text, not as a number: "1,000" against "1000" returns False.
        ''' The comparison is ordinal and case-sensitive, and a Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean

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
