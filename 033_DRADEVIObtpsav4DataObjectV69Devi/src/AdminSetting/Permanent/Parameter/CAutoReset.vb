' Groups four CReset settings, named for copy, scan, fax and box, each created with New when an
' instance is created. Copy builds a new instance and fills it with each child's own Copy. Equals
' delegates to each child's Equals in the same order, so both methods depend on CReset.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoReset
        Private myCopy As New CReset
        Private myScan As New CReset
        Private myFax As New CReset
        Private myBox As New CReset

        ''' <summary>
        ''' The field myCopy is exposed under the name CopyInfo, since a property named Copy would
        ''' collide with the Copy method.
        ''' </summary>
        Public Property CopyInfo() As CReset
            Get
                Return myCopy
            End Get
            Set(ByVal value As Parameter.CReset)
                myCopy = value
            End Set
        End Property

        Public Property Scan() As CReset
            Get
                Return myScan
            End Get
            Set(ByVal value As Parameter.CReset)
                myScan = value
            End Set
        End Property
        Public Property Fax() As CReset
            Get
                Return myFax
            End Get
            Set(ByVal value As Parameter.CReset)
                myFax = value
            End Set
        End Property
        Public Property Box() As CReset
            Get
                Return myBox
            End Get
            Set(ByVal value As Parameter.CReset)
                myBox = value
            End Set
        End Property
        ''' <summary>
        ''' Calls Copy on each child rather than assigning references, so the result shares no
        ''' CReset object with this instance. If any child property was set to Nothing, the call on
        ''' it throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CAutoReset
            Dim objAutoReset As New CAutoReset

            With objAutoReset
                .CopyInfo = CopyInfo.Copy
                .Scan = Scan.Copy
                .Fax = Fax.Copy
                .Box = Box.Copy
            End With

            Return objAutoReset
        End Function

        ''' <summary>
        ''' Delegates each comparison to CReset's Equals and returns False on the first child that
        ''' differs; what counts as equal within a CReset is decided there.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
            With objInfo
                If Me.CopyInfo.Equals(.CopyInfo) = False Then
                    Return False
                End If
                If Me.Scan.Equals(.Scan) = False Then
                    Return False
                End If
                If Me.Fax.Equals(.Fax) = False Then
                    Return False
                End If
                If Me.Box.Equals(.Box) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
    End Class
End Namespace
