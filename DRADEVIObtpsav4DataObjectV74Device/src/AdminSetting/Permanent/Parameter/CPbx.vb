Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Enable holds a Boolean as text, "False" by default. OutlineAccessCode is kept as raw text,
    ''' so leading zeros and symbols survive.
    ''' </summary>
    Public Class CPbx

#Region "Variable"
        Private myEnable As String
        Private myOutlineAccessCode As String
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property OutlineAccessCode() As String
            Get
                Return myOutlineAccessCode
            End Get
            Set(ByVal value As String)
                myOutlineAccessCode = value
            End Set
        End Property
#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        ''' <summary>
        ''' OutlineAccessCode starts as "" rather than Nothing so Equals can dereference it.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myOutlineAccessCode = ""
        End Sub
#End Region

#Region "Method"
        Public Function Copy() As CPbx
            Dim objNew As New CPbx
            With objNew
                .Enable = Me.Enable
                .OutlineAccessCode = Me.OutlineAccessCode
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Ordinal comparison: "False" and "false" differ. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPbx) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.OutlineAccessCode.Equals(.OutlineAccessCode) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
