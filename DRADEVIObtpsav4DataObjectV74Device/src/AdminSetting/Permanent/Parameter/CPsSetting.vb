Namespace AdminSetting.Permanent.Parameter

#Region " Class CPsSetting "

    ''' <summary>
    ''' Holds five PostScript options as plain strings; no value is parsed or checked here.
    ''' </summary>
    Public Class CPsSetting

#Region " Members "

        Private myColorPrint As String
        Private myPageOrder As String
        Private myPsErrorPrint As String
        Private myPrintCoverPage As String
        Private myCourierSubstitution As String

#End Region

#Region " Constructor "

        ''' <summary>
        ''' All five start empty, never Nothing, because Equals calls Equals on each field of this
        ''' instance.
        ''' </summary>
        Public Sub New()
            myColorPrint = ""
            myPageOrder = ""
            myPsErrorPrint = ""
            myPrintCoverPage = ""
            myCourierSubstitution = ""
        End Sub

#End Region

#Region " Properties "

        Public Property ColorPrint() As String
            Get
                Return Me.myColorPrint
            End Get
            Set(ByVal Value As String)
                Me.myColorPrint = Value
            End Set
        End Property

        Public Property PageOrder() As String
            Get
                Return Me.myPageOrder
            End Get
            Set(ByVal Value As String)
                Me.myPageOrder = Value
            End Set
        End Property

        Public Property PsErrorPrint() As String
            Get
                Return Me.myPsErrorPrint
            End Get
            Set(ByVal Value As String)
                Me.myPsErrorPrint = Value
            End Set
        End Property

        Public Property PrintCoverPage() As String
            Get
                Return Me.myPrintCoverPage
            End Get
            Set(ByVal Value As String)
                Me.myPrintCoverPage = Value
            End Set
        End Property

        Public Property CourierSubstitution() As String
            Get
                Return Me.myCourierSubstitution
            End Get
            Set(ByVal Value As String)
                Me.myCourierSubstitution = Value
            End Set
        End Property


#End Region

#Region " Methods "


#Region " Copy "

        ''' <summary>
        ''' Every member is an immutable string, so this field-by-field copy is already independent
        ''' of the original.
        ''' </summary>
        Public Function Copy() As CPsSetting
            Dim objCopy As New CPsSetting

            With objCopy
                .ColorPrint = Me.ColorPrint
                .PageOrder = Me.PageOrder
                .PsErrorPrint = Me.PsErrorPrint
                .PrintCoverPage = Me.PrintCoverPage
                .CourierSubstitution = Me.CourierSubstitution
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Fields are compared in declaration order, stopping at the first difference. objInfo and
        ''' each field here must be non-Nothing; comparison is ordinal and case-sensitive.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPsSetting) As Boolean

            With objInfo
                If Not ColorPrint.Equals(.ColorPrint) Then Return False
                If Not PageOrder.Equals(.PageOrder) Then Return False
                If Not PsErrorPrint.Equals(.PsErrorPrint) Then Return False
                If Not PrintCoverPage.Equals(.PrintCoverPage) Then Return False
                If Not CourierSubstitution.Equals(.CourierSubstitution) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
