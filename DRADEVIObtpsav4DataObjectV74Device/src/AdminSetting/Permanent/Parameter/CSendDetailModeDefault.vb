Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Send Detail Mode of PermanentDataSet [Application Management]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSendDetailModeDefault

        ''' <summary>
        ''' Holds only the e-mail defaults. The constructor creates this record so Copy and Equals
        ''' always have one to call into.
        ''' </summary>
        Private myEmail As CEMailDefault

        ' <summary>
        ' E-mail in Send Detail Mode.
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Email() As CEMailDefault
            Get
                Return Me.myEmail
            End Get
            Set(ByVal value As CEMailDefault)
                Me.myEmail = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            Me.myEmail = New CEMailDefault
        End Sub

        ' <summary>
        ' Copy this instance of CSendDetailModeDefault to the new instance of CSendDetailModeDefault.
        ' </summary>
        ' <returns>the new instance of CSendDetailModeDefault.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSendDetailModeDefault
            Dim objNew As New CSendDetailModeDefault
            With objNew
                ' Duplicated through CEMailDefault.Copy rather than sharing the reference.
                .Email = Me.Email.Copy()
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CSendDetailModeDefault 
        '         with CSendDetailModeDefault instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CSendDetailModeDefault instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSendDetailModeDefault) As Boolean
            With objInfo
                ' Delegates to the nested e-mail record. objInfo must not be Nothing.
                If Not Me.Email.Equals(.Email) Then Return False

            End With

            Return True
        End Function

    End Class
End Namespace
