' Groups four CReset objects, one each for copy, scan, fax and box. Copy and Equals pass each
' member to CReset's own Copy and Equals, so the result depends on how CReset implements them.
Namespace AdminSetting.Permanent.Parameter

  Public Class CAutoReset
    ''' <summary>
    ''' Every field starts with a new CReset, so Copy and Equals can call into each member unless a
    ''' setter has stored Nothing.
    ''' </summary>
    Private myCopy As CReset = New CReset
    Private myScan As CReset = New CReset
    Private myFax As CReset = New CReset
    Private myBox As CReset = New CReset

    ''' <summary>
    ''' Named CopyInfo because a property called Copy would clash with the Copy function in the same
    ''' class.
    ''' </summary>
    Public Property CopyInfo() As CReset
      Get
        Return myCopy
      End Get
      Set(ByVal Value As CReset)
        myCopy = Value
      End Set
    End Property
    Public Property Scan() As CReset
      Get
        Return myScan
      End Get
      Set(ByVal Value As CReset)
        myScan = Value
      End Set
    End Property
    Public Property Fax() As CReset
      Get
        Return myFax
      End Get
      Set(ByVal Value As CReset)
        myFax = Value
      End Set
    End Property
    Public Property Box() As CReset
      Get
        Return myBox
      End Get
      Set(ByVal Value As CReset)
        myBox = Value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    Public Function Copy() As CAutoReset
      Dim objInfo As New CAutoReset
      With objInfo
        .CopyInfo = Me.CopyInfo.Copy
        .Scan = Me.Scan.Copy
        .Fax = Me.Fax.Copy
        .Box = Me.Box.Copy
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' Returns False at the first member whose CReset.Equals fails, in the order copy, scan, fax,
    ''' box.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
      With objInfo
        If Not (Me.CopyInfo.Equals(.CopyInfo)) Then
          Return False
        End If
        If Not (Me.Scan.Equals(.Scan)) Then
          Return False
        End If
        If Not (Me.Fax.Equals(.Fax)) Then
          Return False
        End If
        If Not (Me.Box.Equals(.Box)) Then
          Return False
        End If
      End With

      Return True
    End Function
  End Class
End Namespace
