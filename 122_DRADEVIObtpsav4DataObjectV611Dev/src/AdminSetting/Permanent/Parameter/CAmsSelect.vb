' Keeps two string settings, one for the platen and one for the ADF, and both start empty. Copy
' transfers both values into a new instance. Equals compares them in order and returns False on
' the first mismatch.
Namespace AdminSetting.Permanent.Parameter
''' <summary>
''' Accuracy mode setting when select PrintZoom
''' </summary>
''' <remarks></remarks>
Public Class CAmsSelect

#Region "Constructor"

    Public Sub New()
        ' Empty strings rather than Nothing let Equals call String.Equals on a freshly built
        ' instance.
        myPlaten = ""
        myAdf = ""
    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAmsSelect
        Dim objNewObj As New CAmsSelect

        With objNewObj
            .Platen = Me.Platen
            .Adf = Me.Adf
        End With

        Return objNewObj
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAmsSelect) As Boolean

        With objInfo
            ' The comparison is ordinal and case-sensitive. A Nothing value on this side raises
            ' NullReferenceException, and that can only happen if a setter assigned it. Nothing on
            ' the other side just yields False.
            If Not Me.Platen.Equals(.Platen) Then Return False
            If Not Me.Adf.Equals(.Adf) Then Return False

        End With
        ' Returns True only after both fields matched.
        Equals = True
    End Function

#End Region

#Region "Properties"

#Region "AMS"
    Private myPlaten As String
#End Region

#Region "PSC"
    Private myAdf As String

#End Region

    ''' <summary>
    ''' AMS
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Platen() As String
        Get
            Return myPlaten
        End Get
        Set(ByVal Value As String)
            myPlaten = Value
        End Set
    End Property


    ''' <summary>
    ''' PSC
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Adf() As String
        Get
            Return myAdf
        End Get
        Set(ByVal Value As String)
            myAdf = Value
        End Set
    End Property


#End Region

End Class
End Namespace
