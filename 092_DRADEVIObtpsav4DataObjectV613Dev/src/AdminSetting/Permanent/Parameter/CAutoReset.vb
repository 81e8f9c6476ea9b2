' Groups four reset settings of one type under copy, scan, fax and box. Copy calls each member's
' own Copy, and Equals compares the members in that order, stopping at the first difference.
Namespace AdminSetting.Permanent.Parameter

    Public Class CAutoReset

        ''' <summary>
        ''' Each field starts with its own new CReset, so the four members share no instance unless
        ''' a setter assigns the same object to two of them.
        ''' </summary>
        Private myCopy As New CReset
        Private myScan As New CReset
        Private myFax As New CReset
        Private myBox As New CReset


        ''' <summary>
        ''' The backing field is myCopy, but the property, and so the serialized element, is named
        ''' CopyInfo.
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
        Public Sub New()

        End Sub


        Public Function Copy() As CAutoReset
            Dim objNewInstance As New CAutoReset()

            With objNewInstance
                .CopyInfo = Me.CopyInfo.Copy()
                .Scan = Me.Scan.Copy()
                .Fax = Me.Fax.Copy()
                .Box = Me.Box.Copy()
            End With

            Return objNewInstance
        End Function
        Public Shadows Function Equals(ByVal objInfo As CAutoReset) As Boolean
            ' objInfo must not be Nothing and every member on Me must be set. Being Shadows, this
            ' method is not reached by Object-typed callers, which get reference equality.
            With objInfo
                If Not Me.CopyInfo.Equals(.CopyInfo) Then
                    Return False
                End If
                If Not Me.Scan.Equals(.Scan) Then
                    Return False
                End If
                If Not Me.Fax.Equals(.Fax) Then
                    Return False
                End If
                If Not Me.Box.Equals(.Box) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
