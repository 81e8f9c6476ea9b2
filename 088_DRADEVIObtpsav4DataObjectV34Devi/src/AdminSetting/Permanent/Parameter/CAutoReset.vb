' Holds four CReset objects for copy, scan, fax and box, each created fresh so none starts as
' Nothing. Copy gives the new instance the result of each child's own Copy. Equals compares the
' children in the order copy, scan, fax, box and stops at the first mismatch.
Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' Auto Reset
''' </summary>
Public Class CAutoReset
    ''' <summary>
    ''' Exposed as CopyInfo because the class already uses the name Copy for its Copy function, and
    ''' VB does not let a property and a method share that name.
    ''' </summary>
    Private myCopy As New CReset
    Private myScan As New CReset
    Private myFax As New CReset
    Private myBox As New CReset

    ''' <summary>
    ''' Copy
    ''' </summary>
    Public Property CopyInfo() As CReset
        Get
            Return myCopy
        End Get
        Set(ByVal Value As CReset)
            myCopy = Value
        End Set
    End Property

    ''' <summary>
    ''' Scan
    ''' </summary>
    Public Property Scan() As CReset
        Get
            Return myScan
        End Get
        Set(ByVal Value As CReset)
            myScan = Value
        End Set
    End Property

    ''' <summary>
    ''' Fax
    ''' </summary>
    Public Property Fax() As CReset
        Get
            Return myFax
        End Get
        Set(ByVal Value As CReset)
            myFax = Value
        End Set
    End Property

    ''' <summary>
    ''' Box
    ''' </summary>
    Public Property Box() As CReset
        Get
            Return myBox
        End Get
        Set(ByVal Value As CReset)
            myBox = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CAutoReset to Other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CAutoReset
        Dim Other As CAutoReset = New CAutoReset
        With Other
            .CopyInfo = Me.CopyInfo.Copy
            .Scan = Me.Scan.Copy
            .Fax = Me.Fax.Copy
            .Box = Me.Box.Copy
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of AutoReset.
    ''' </summary>
    ''' <returns>TRUE/FALSE</returns>
    Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
        ' An objInfo of Nothing throws NullReferenceException. A child set to Nothing on this side
        ' throws when its Equals is reached.
        With objInfo
            If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
            If Not Me.Scan.Equals(.Scan) Then Return False
            If Not Me.Fax.Equals(.Fax) Then Return False
            If Not Me.Box.Equals(.Box) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
