' Typed list of CPatternSetting entries built on CollectionBase and serialized as PatternList. The
' wrappers only cast to and from the untyped inner List. Copy duplicates each entry through
' CPatternSetting.Copy. Equals compares entries position by position, so order matters.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

   <Xml.Serialization.XmlTypeAttribute( TypeName:="PatternList" )> _
   Public Class CPatternList
      Inherits System.Collections.CollectionBase

#Region " Properties "

      Default Public Property Item( ByVal index As Integer ) As CPatternSetting
         Get
            ' Throws ArgumentOutOfRangeException for an index outside 0 to Count - 1. The CType
            ' cast throws InvalidCastException if the inner list holds something other than a
            ' CPatternSetting.
            Return CType( Me.List( index ), CPatternSetting )
         End Get
         Set( ByVal Value As CPatternSetting )
            Me.List( index ) = Value
         End Set
      End Property

#End Region

#Region " Methods "

      Public Function Add( ByVal value As CPatternSetting ) As Integer
         Return Me.List.Add( value )
      End Function

      ''' <summary>
      ''' IndexOf, Remove and Contains rely on Object.Equals, which CPatternSetting does not
      ''' override, so they match only the same instance, not a different entry whose groups are
      ''' equal.
      ''' </summary>
      Public Function IndexOf( ByVal value As CPatternSetting ) As Integer
         Return Me.List.IndexOf( value )
      End Function

      Public Sub Insert( ByVal index As Integer, ByVal value As CPatternSetting )
         Me.List.Insert( index, value )
      End Sub

      Public Sub Remove( ByVal value As CPatternSetting )
         Me.List.Remove( value )
      End Sub

      Public Function Contains( ByVal value As CPatternSetting ) As Boolean
         Return Me.List.Contains( value )
      End Function

      ''' <summary>
      ''' New entries are added in source order, so the copy keeps the original indexes.
      ''' </summary>
      Public Function Copy() As CPatternList
         Dim objPatternList As New CPatternList
         For i As Integer = 0 To Me.Count - 1
            objPatternList.Add( Me.Item( i ).Copy )
         Next
         Return objPatternList
      End Function

      ''' <summary>
      ''' Returns False at once for Nothing or a different Count. Otherwise it compares entries
      ''' pairwise by index, so [A, B] and [B, A] are unequal. Every entry in objInfo must be
      ''' non-Nothing, since its Equals is called.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPatternList ) As Boolean
         If ( objInfo Is Nothing ) Then
            Return False
         ElseIf ( objInfo.Count <> Me.Count ) Then
            Return False
         Else
            For i As Integer = 0 To Me.Count - 1
               If ( objInfo.Item( i ).Equals( Me.Item( i ) ) = False ) Then
                  Return False
               End If
            Next
         End If
         Return True
      End Function
#End Region

   End Class
End Namespace
