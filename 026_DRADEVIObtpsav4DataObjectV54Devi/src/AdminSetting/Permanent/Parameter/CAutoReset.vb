' Groups four reset settings, one each for copy, scan, fax and box, every one a separate CReset
' instance. Copy duplicates each through CReset.Copy into a new instance. Equals compares them in
' the order copy, scan, fax, box, stopping at the first that differs. How a single reset is copied
' or compared is left to CReset.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoReset
#Region "Member Variable"
        ''' <summary>
        ''' Four distinct instances are created, so changing one through its property does not
        ''' affect the others.
        ''' </summary>
        Private myCopy As New CReset
        Private myScan As New CReset
        Private myFax As New CReset
        Private myBox As New CReset
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Property CopyInfo() As CReset
            Get
                Return Me.myCopy
            End Get
            Set(ByVal Value As CReset)
                Me.myCopy = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Scan
        '----------------------------------------------------------------------------------------------------
        Public Property Scan() As CReset
            Get
                Return Me.myScan
            End Get
            Set(ByVal Value As CReset)
                Me.myScan = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Fax
        '----------------------------------------------------------------------------------------------------
        Public Property Fax() As CReset
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As CReset)
                Me.myFax = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：Box
        '----------------------------------------------------------------------------------------------------
        Public Property Box() As CReset
            Get
                Return Me.myBox
            End Get
            Set(ByVal Value As CReset)
                Me.myBox = Value
            End Set
        End Property

#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CAutoReset
            Dim dest As New CAutoReset

            ' Each member gets its own copy, so the result shares no CReset with this instance as
            ' long as CReset.Copy returns a new object.
            With dest
                .CopyInfo = Me.CopyInfo.Copy
                .Scan = Me.Scan.Copy
                .Fax = Me.Fax.Copy
                .Box = Me.Box.Copy
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAutoReset) As Boolean
            ' objInfo and all four members of this instance must not be Nothing. A Nothing member
            ' on objInfo's side is passed to CReset.Equals, and that method decides how it is
            ' handled.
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
#End Region

    End Class
End Namespace
