' Holds two text settings, Platen and Adf, which start empty; Copy duplicates both, and Equals
' compares both with ordinal, case-sensitive string equality.
Namespace AdminSetting.Permanent.Parameter
Public Class CAmsSelect

#Region "<<Const>>"


#End Region

#Region "<<Variable>>"
    Private myPlaten As String
    Private myAdf As String
#End Region

#Region "<<Properties>>"

    Public Property Platen() As String
        Get
            Return Me.myPlaten
        End Get
        Set(ByVal value As String)
            Me.myPlaten = value
        End Set
    End Property

    Public Property Adf() As String
        Get
            Return Me.myAdf
        End Get
        Set(ByVal value As String)
            Me.myAdf = value
        End Set
    End Property
#End Region


#Region "<<Constructor>>"
    Public Sub New()
        Me.myPlaten = ""
        Me.myAdf = ""
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CAmsSelect
        Dim objCopy As New CAmsSelect
        With objCopy
            .Platen = Me.Platen
            .Adf = Me.Adf
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' A field set to Nothing through its setter makes this call throw NullReferenceException
    ''' rather than return False, since Me.Platen.Equals dereferences it; objInfo must not be
    ''' Nothing either.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAmsSelect) As Boolean
        With objInfo
            If Not Me.Platen.Equals(.Platen) Then Return False
            If Not Me.Adf.Equals(.Adf) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
