
' Stores five independent Boolean switches, the auto-change settings held in
' CResult.AbbrAutoChange. No setter checks or changes another flag, and all five start False
' because none of the fields is initialized.
Namespace Data.Info.Parameter
    Public Class CAbbrAutoChange
        Public Property NameMaxLength() As Boolean
            Get
                Return myNameMaxLength
            End Get
            Set(ByVal value As Boolean)
                myNameMaxLength = value
            End Set
        End Property
        Public Property EmailExtraction() As Boolean
            Get
                Return myEmailExtraction
            End Get
            Set(ByVal value As Boolean)
                myEmailExtraction = value
            End Set
        End Property
        Public Property FaxCut() As Boolean
            Get
                Return myFaxCut
            End Get
            Set(ByVal value As Boolean)
                myFaxCut = value
            End Set
        End Property
        Public Property Option1() As Boolean
            Get
                Return myOption1
            End Get
            Set(ByVal value As Boolean)
                myOption1 = value
            End Set
        End Property
        Public Property Option2() As Boolean
            Get
                Return myOption2
            End Get
            Set(ByVal value As Boolean)
                myOption2 = value

            End Set
        End Property

        ''' <summary>
        ''' Copies all five flags by value into a new instance; every field is a Boolean, so the
        ''' copy shares nothing with this one. A new flag field needs its own line here, or copies
        ''' get False for it.
        ''' </summary>
        Friend Function Copy() As Data.Info.Parameter.CAbbrAutoChange
            Dim objAbbrAutoChange As New Data.Info.Parameter.CAbbrAutoChange
            With objAbbrAutoChange
                .NameMaxLength = Me.NameMaxLength
                .EmailExtraction = Me.EmailExtraction
                .FaxCut = Me.FaxCut
                .Option1 = Me.Option1
                .Option2 = Me.Option2
            End With

            Return objAbbrAutoChange
        End Function


        Private myNameMaxLength As Boolean
        Private myEmailExtraction As Boolean
        Private myFaxCut As Boolean
        Private myOption1 As Boolean
        Private myOption2 As Boolean
    End Class
End Namespace
