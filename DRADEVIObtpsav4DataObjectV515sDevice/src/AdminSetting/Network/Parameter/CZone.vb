' Stores a desired and a current zone value as two strings, which XmlSerializer writes under the
' type name Zone. Copy gives a field-by-field clone, and Equals compares both ordinally and
' case-sensitively.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(TypeName:="Zone")> _
    Public Class CZone
        '''Update Date:07/11/2009
        '''Purpose: Add new property into class
        ''' <summary>
        ''' The desired color timezone
        ''' </summary>
        ''' <remarks></remarks>
        Private myDesired As String = ""
        Public Property Desired() As String
            Get
                Return myDesired
            End Get
            Set(ByVal value As String)
                myDesired = value
            End Set
        End Property

        ''' <summary>
        ''' The current color timezone
        ''' </summary>
        ''' <remarks></remarks>
        Private myCurrent As String = ""
        Public Property Current() As String
            Get
                Return myCurrent
            End Get
            Set(ByVal value As String)
                myCurrent = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning the immutable strings is enough to make an independent instance.
        ''' </summary>
        Public Function Copy() As CZone
            Dim zone As CZone = New CZone()
            With zone
                .Desired = Me.Desired
                .Current = Me.Current
            End With
            Return zone
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals. objInfo and this instance's two strings
        ''' must not be Nothing, or the call throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CZone) As Boolean
            With objInfo
                If Me.Desired.Equals(.Desired) = False Then
                    Return False
                End If
                If Me.Current.Equals(.Current) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
