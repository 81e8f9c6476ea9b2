' Holds an NDS tree name and context as XML-serializable strings, both starting empty. Copy
' duplicates them and Equals compares them.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CNdsInfo
    #Region " Member Variables "
       Private myNdsTree As String = ""
       Private myNdsContext As String = ""
    #End Region

    #Region " Properties "
       Public Property NdsTree() As String
          Get
             Return myNdsTree
          End Get
          Set( ByVal Value As String )
             myNdsTree = Value
          End Set
       End Property

       Public Property NdsContext() As String
          Get
             Return myNdsContext
          End Get
          Set( ByVal Value As String )
             myNdsContext = Value
          End Set
       End Property
    #End Region

    #Region " Methods "
       Public Function Copy() As CNdsInfo
          ' Both fields are immutable strings, so a member-wise copy is already independent of the
          ' source.
          Dim objNdsInfo As New CNdsInfo
          With objNdsInfo
             .NdsTree = Me.NdsTree
             .NdsContext = Me.NdsContext
          End With
          Return objNdsInfo
       End Function

       ''' <summary>
       ''' Compares tree before context, ordinally and case-sensitively, and returns False at the
       ''' first difference. objInfo must not be Nothing.
       ''' </summary>
       Public Function Equals( ByVal objInfo As CNdsInfo ) As Boolean
          With objInfo
             If ( Me.NdsTree.Equals( objInfo.NdsTree ) = False ) Then
                Return False
             ElseIf ( Me.NdsContext.Equals( objInfo.NdsContext ) = False ) Then
                Return False
             End If

          End With
          Return True
       End Function

    #End Region
    End Class
End Namespace
