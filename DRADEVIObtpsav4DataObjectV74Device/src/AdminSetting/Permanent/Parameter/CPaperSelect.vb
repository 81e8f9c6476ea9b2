Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Paper type and size code, held as raw text with no validation here.
    ''' </summary>
    Public Class CPaperSelect

#Region "Constant"

#End Region

#Region "Variable"
        Private myType As String
        Private mySizeCode As String
#End Region

#Region "Property"
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property
#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        ''' <summary>
        ''' Both fields start as "" so Equals can call String.Equals on them without a null check.
        ''' </summary>
        Public Sub New()
            myType = ""
            mySizeCode = ""
        End Sub
#End Region

#Region "Method"
        Public Function Copy() As CPaperSelect
            Dim objNew As New CPaperSelect
            With objNew
                .Type = Me.Type
                .SizeCode = Me.SizeCode
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of both fields. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperSelect) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
