' Holds a start and a length as strings, both "" after construction. CCommonObtainCondition keeps
' two of these and relies on the Copy and typed Equals defined here.
Namespace Common
Public Class CCommonOffsetRange

#Region "Define"
    ''' <summary>
    ''' Start and Length are text, so this class does no numeric check or start-plus-length
    ''' arithmetic.
    ''' </summary>
    Private myStart As String 'Start
    Private myLength As String 'Length
#End Region

#Region "Property"

    'Start
    Public Property Start() As String
        Get
            Return Me.myStart
        End Get
        Set(ByVal value As String)
            Me.myStart = value
        End Set
    End Property

    'Length
    Public Property Length() As String
        Get
            Return Me.myLength
        End Get
        Set(ByVal value As String)
            Me.myLength = value
        End Set
    End Property

#End Region

#Region "Construtor"
    ''' <summary>
    ''' Empty-string defaults let the owning CCommonObtainCondition compare fresh ranges without a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        Me.myStart = ""
        Me.myLength = ""
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Returns a new range with the same Start and Length strings. CCommonObtainCondition.Copy uses
    ''' it to give each copy its own range objects.
    ''' </summary>
    Public Function Copy() As CCommonOffsetRange
        Dim objInfo As New CCommonOffsetRange()
        With objInfo
            'Start
            .Start = Me.Start
            'Length
            .Length = Me.Length
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Compares Start and then Length ordinally. A range of "0"/"10" against "0"/"10" is equal,
    ''' while "0"/"10" against "0"/"010" is not.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
        With objInfo
            'Start
            If Not Me.Start.Equals(.Start) Then
                Return False
            End If
            'Length
            If Not Me.Length.Equals(.Length) Then
                Return False
            End If

            Return True
        End With
    End Function

#End Region
End Class
End Namespace
