' Holds auto erase settings as three strings: an enable flag starting as "False", and a type and a
' density starting empty. Copy duplicates them into a new instance and Equals compares them.
Namespace AdminSetting.Permanent.Parameter
  Public Class CAutoErase
    Private myEnable As String = "False"
    Private myType As String = ""
    Private myDensity As String = ""

    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal Value As String)
        myEnable = Value
      End Set
    End Property
    Public Property Type() As String
      Get
        Return myType
      End Get
      Set(ByVal Value As String)
        myType = Value
      End Set
    End Property
    Public Property Density() As String
      Get
        Return Me.myDensity
      End Get
      Set(ByVal Value As String)
        Me.myDensity = Value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    Public Function Copy() As CAutoErase
      Dim objInfo As New CAutoErase
      With objInfo
        .Enable = Me.Enable
        .Type = Me.Type
        .Density = Me.Density
      End With
      Return objInfo
    End Function
    ''' <summary>
    ''' Checks Enable, then Type, then Density, and returns False at the first differing string. The
    ''' comparison is ordinal and case-sensitive, and objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAutoErase) As Boolean
      With objInfo
        If Not (Me.Enable.Equals(.Enable)) Then
          Return False
        End If
        If Not (Me.Type.Equals(.Type)) Then
          Return False
        End If
        If Not (Me.Density.Equals(.Density)) Then
          Return False
        End If
      End With

      Return True
    End Function
  End Class
End Namespace
