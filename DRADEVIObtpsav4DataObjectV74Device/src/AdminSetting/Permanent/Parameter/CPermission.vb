' Stores two strings behind properties and offers a duplicate and a value comparison. Callers set
' FaxPrint and PcPrint, then use Copy to get a separate instance holding the same text, or Equals
' to compare two instances field by field.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Two print permission values, held as raw text and empty by default.
    ''' </summary>
    Public Class CPermission

#Region "Variable"
        Private myFaxPrint As String
        Private myPcPrint As String
#End Region

#Region "Property"
        ''' <summary>
        ''' The setter stores any string, including Nothing. If this instance holds Nothing here,
        ''' calling Equals on it throws. If only the other instance holds Nothing, Equals simply
        ''' returns False.
        ''' </summary>
        Public Property FaxPrint() As String
            Get
                Return myFaxPrint
            End Get
            Set(ByVal value As String)
                myFaxPrint = value
            End Set
        End Property

        Public Property PcPrint() As String
            Get
                Return myPcPrint
            End Get
            Set(ByVal value As String)
                myPcPrint = value
            End Set
        End Property
#End Region

        '                       '
        'Functions and Methods  '
        '                       '
#Region "Initialize"
        Public Sub New()
            myFaxPrint = ""
            myPcPrint = ""
        End Sub
#End Region

#Region "Method"
        Public Function Copy() As CPermission
            Dim objNew As New CPermission
            With objNew
                .FaxPrint = Me.FaxPrint
                .PcPrint = Me.PcPrint
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermission) As Boolean
            With objInfo
                ' FaxPrint is tested first. For values "1","1" against "1","0", this check passes
                ' and the PcPrint check below returns False.
                If Not Me.FaxPrint.Equals(.FaxPrint) Then Return False
                If Not Me.PcPrint.Equals(.PcPrint) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
