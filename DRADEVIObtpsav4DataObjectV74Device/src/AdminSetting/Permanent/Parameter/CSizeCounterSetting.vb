Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' One entry of the size counter table. Index, size code and media are all kept as text and
    ''' default to "".
    ''' </summary>
    Public Class CSizeCounterSetting
        Inherits Object

        Private myIndex As String
        Private mySizeCode As String
        Private myMedia As String

        ' <summary>
        ' Index in SizeCounterSetting
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ' <summary>
        ' SizeCode in SizeCounterSetting
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal value As String)
                Me.mySizeCode = value
            End Set
        End Property

        ' <summary>
        ' Media in SizeCounterSetting
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Media() As String
            Get
                Return Me.myMedia
            End Get
            Set(ByVal value As String)
                Me.myMedia = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()

            Me.myIndex = ""
            Me.mySizeCode = ""
            Me.myMedia = ""
        End Sub

        ' <summary>
        ' Copy this instance of CSizeCounterSetting to the new instance of CSizeCounterSetting.
        ' </summary>
        ' <returns>the new instance of CSizeCounterSetting.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSizeCounterSetting
            Dim objCopy As New CSizeCounterSetting
            With objCopy
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .Media = Me.Media
            End With
            Return objCopy
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CSizeCounterSetting 
        '         with CSizeCounterSetting instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CSizeCounterSetting instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSizeCounterSetting) As Boolean
            With objInfo
                ' All three fields are compared ordinally. objInfo must not be Nothing.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.Media.Equals(.Media) Then Return False

            End With

            Return True
        End Function

    End Class

End Namespace
