' Holds a numeric control's value, display type and lower and upper bounds, all kept as text.
' Callers clone one with Copy and compare two with Equals, field by field. No shown code parses
' the text or checks that Value lies between Min and Max.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CNumericControl
    #Region " Member Variables "
       ''' <summary>
       ''' Each field starts as an empty string rather than Nothing, so Equals on a freshly built
       ''' object can call String.Equals without failing.
       ''' </summary>
       Private myValue As String = ""
       Private myDisplayType As String = ""
       Private myMin As String = ""
       Private myMax As String = ""
    #End Region

    #Region " Properties "
       Public Property Value() As String
          Get
             Return myValue
          End Get
          Set( ByVal Value As String )
             myValue = Value
          End Set
       End Property

       Public Property DisplayType() As String
          Get
             Return myDisplayType
          End Get
          Set( ByVal Value As String )
             myDisplayType = Value
          End Set
       End Property

       Public Property Min() As String
          Get
             Return myMin
          End Get
          Set( ByVal Value As String )
             myMin = Value
          End Set
       End Property

       Public Property Max() As String
          Get
             Return myMax
          End Get
          Set( ByVal Value As String )
             myMax = Value
          End Set
       End Property
    #End Region

    #Region " Methods "
       ''' <summary>
       ''' Strings are immutable, so plain assignment already gives the clone state that later edits
       ''' to this object cannot reach.
       ''' </summary>
       Public Function Copy() As CNumericControl
          Dim objNumericControl As New CNumericControl
          With objNumericControl
             .Value = Me.Value
             .DisplayType = Me.DisplayType
             .Min = Me.Min
             .Max = Me.Max
          End With
          Return objNumericControl
       End Function

       ''' <summary>
       ''' The comparison is case-sensitive and stops at the first differing field, so Value "10"
       ''' and "010" are unequal. objInfo must not be Nothing, and a field set to Nothing on this
       ''' side makes its comparison throw.
       ''' </summary>
       Public Function Equals( ByVal objInfo As CNumericControl ) As Boolean
          With objInfo
             If Me.Value.Equals( objInfo.Value ) = False Then
                Return False
             ElseIf Me.DisplayType.Equals( objInfo.DisplayType ) = False Then
                Return False
             ElseIf Me.Min.Equals( objInfo.Min ) = False Then
                Return False
             ElseIf Me.Max.Equals( objInfo.Max ) = False Then
                Return False
             End If

          End With
          Return True
       End Function

    #End Region
    End Class
End Namespace
