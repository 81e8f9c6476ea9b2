' Holds three settings, Enable, Direction and Value, as free text with no validation; Copy makes a
' separate instance and Equals compares all three.
Namespace Common
    Public Class CCommonVertical
        ''' <summary>
        ''' All three start as "" so Equals works on a new instance; a part of this object set to
        ''' Nothing makes Equals throw NullReferenceException.
        ''' </summary>
        Private myEnable As String = ""
        Private myDirection As String = ""
        Private myValue As String = ""

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property

        Public Property Direction As String
            Get
                Return myDirection
            End Get
            Set(value As String)
                myDirection = value
            End Set
        End Property

        Public Property Value As String
            Get
                Return myValue
            End Get
            Set(value As String)
                myValue = value
            End Set
        End Property

        Public Function Copy() As CCommonVertical
            Dim newObjInfo As New CCommonVertical
            With newObjInfo
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return newObjInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonVertical) As Boolean
            ' objInfo must not be Nothing. Checks run Enable, Direction, Value with ordinal,
            ' case-sensitive comparison and return False at the first difference, so "True" and
            ' "true" differ.
            Dim obj As CCommonVertical = objInfo
            If Not Me.Enable.Equals(obj.Enable) Then
                Return False
            ElseIf Not Me.Direction.Equals(obj.Direction) Then
                Return False
            ElseIf Not Me.Value.Equals(obj.Value) Then
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
