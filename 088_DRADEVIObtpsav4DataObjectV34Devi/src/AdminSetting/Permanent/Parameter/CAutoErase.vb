Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' AutoErase CAutoErase CA0016 D.1
''' </summary>
Public Class CAutoErase
    ''' <summary>
    ''' Enable starts as the text "False", while Type and Density start empty. Equals compares all
    ''' three as text.
    ''' </summary>
    Private myEnable As String = "False"
    Private myType As String = ""
    Private myDensity As String = ""

    ''' <summary>
    ''' use check
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' Binding
    ''' </summary>
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    ''' <summary>
    ''' AutoErase
    ''' </summary>
    Public Property Density() As String
        Get
            Return myDensity
        End Get
        Set(ByVal Value As String)
            myDensity = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CAutoErase to Other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CAutoErase
        Dim Other As CAutoErase = New CAutoErase
        With Other
            ' All three fields are strings, which are immutable, so plain assignment is enough for
            ' an independent copy.
            .Enable = Me.Enable
            .Type = Me.Type
            .Density = Me.Density
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CAutoErase 
    ''' </summary>
    ''' <returns>TRUE/FALSE</returns>
    Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
        With objInfo
            ' Each check is an ordinal string comparison, so "false" and "False" are treated as
            ' different values. The first mismatch returns at once.
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Type.Equals(.Type) Then Return False
            If Not Me.Density.Equals(.Density) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
