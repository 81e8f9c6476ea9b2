' Bundles four reset settings of the same type, one each for copy, scan, fax and box, into one
' value object. The constructor creates all four. Copy fills a new instance with each child's own
' Copy result, and Equals compares the four children in order, returning False at the first
' difference.
Namespace AdminSetting.Permanent.Parameter
Public Class CAutoReset

#Region "<<Const>>"
#End Region

#Region "<<Variable>>"
    Private myCopy As CReset
    Private myScan As CReset
    Private myFax As CReset
    Private myBox As CReset

#End Region

#Region "<<Properties>>"

    ''' <summary>
    ''' A property named Copy cannot coexist with the Copy function below, so the myCopy slot is
    ''' exposed as CopyInfo.
    ''' </summary>
    Public Property CopyInfo() As CReset
        Get
            Return myCopy
        End Get
        Set(ByVal value As CReset)
            myCopy = value
        End Set
    End Property

    Public Property Scan() As CReset
        Get
            Return myScan
        End Get
        Set(ByVal value As CReset)
            myScan = value
        End Set
    End Property

    Public Property Fax() As CReset
        Get
            Return myFax
        End Get
        Set(ByVal value As CReset)
            myFax = value
        End Set
    End Property

    Public Property Box() As CReset
        Get
            Return myBox
        End Get
        Set(ByVal value As CReset)
            myBox = value
        End Set
    End Property

#End Region

#Region "<<Constructor>>"
    Public Sub New()
        myCopy = New CReset
        myScan = New CReset
        myFax = New CReset
        myBox = New CReset
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CAutoReset
        Dim objCopy As New CAutoReset
        With objCopy
            .CopyInfo = Me.CopyInfo.Copy()
            .Scan = Me.Scan.Copy()
            .Fax = Me.Fax.Copy()
            .Box = Me.Box.Copy()
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' objInfo and all four children on this side must be non-Nothing; the children decide equality
    ''' themselves.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
        With objInfo
            If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
            If Not Me.Scan.Equals(.Scan) Then Return False
            If Not Me.Fax.Equals(.Fax) Then Return False
            If Not Me.Box.Equals(.Box) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
