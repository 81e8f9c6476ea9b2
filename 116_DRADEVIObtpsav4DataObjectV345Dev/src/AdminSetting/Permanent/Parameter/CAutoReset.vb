' Holds four CReset objects, one each for copy, scan, fax and box. Copy builds a new instance
' whose members come from each CReset's own Copy, and Equals defers to each CReset's Equals in
' that order.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoReset
        ''' <summary>
        ''' Declared with As New, so every member exists before Copy or Equals touches it; setting
        ''' one to Nothing makes both throw NullReferenceException.
        ''' </summary>
        Private myCopy As New CReset
        Private myScan As New CReset
        Private myFax As New CReset
        Private myBox As New CReset

        ''' <summary>
        ''' Exposed as CopyInfo because the name Copy is already used by this class's Copy function.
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

        Public Function Copy() As CAutoReset
            Dim objCopy As CAutoReset

            objCopy = New CAutoReset

            With objCopy
                .CopyInfo = Me.CopyInfo.Copy
                .Scan = Me.Scan.Copy
                .Fax = Me.Fax.Copy
                .Box = Me.Box.Copy
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CAutoReset) As Boolean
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
