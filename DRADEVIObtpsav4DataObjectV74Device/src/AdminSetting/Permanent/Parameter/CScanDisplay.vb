Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Holds five free-text display settings. Every field starts as an empty string, and Copy and
    ''' Equals rely on none of them being Nothing.
    ''' </summary>
    Public Class CScanDisplay

        Private myDisplay As String
        Private mySearchKey As String
        Private myWellUse As String
        Private myPage As String
        Private myAddressTypeDisplay As String

        ' <summary>
        ' Display in ScanDisplay Setting Default
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Display() As String
            Get
                Return Me.myDisplay
            End Get
            Set(ByVal value As String)
                Me.myDisplay = value
            End Set
        End Property

        ' <summary>
        ' SearchKey in ScanDisplay Setting Default
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property SearchKey() As String
            Get
                Return Me.mySearchKey
            End Get
            Set(ByVal value As String)
                Me.mySearchKey = value
            End Set
        End Property

        ' <summary>
        ' WellUse in ScanDisplay Setting Default
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property WellUse() As String
            Get
                Return Me.myWellUse
            End Get
            Set(ByVal value As String)
                Me.myWellUse = value
            End Set
        End Property


        ' <summary>
        ' Page in ScanDisplay Setting Default
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Page() As String
            Get
                Return Me.myPage
            End Get
            Set(ByVal value As String)
                Me.myPage = value
            End Set
        End Property

        ' <summary>
        ' AddressTypeDisplay in ScanDisplay Setting Default
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property AddressTypeDisplay() As String
            Get
                Return Me.myAddressTypeDisplay
            End Get
            Set(ByVal value As String)
                Me.myAddressTypeDisplay = value
            End Set
        End Property


        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()

            ' Fields start as empty strings rather than Nothing, so Equals can call String.Equals
            ' on each field without a null check.
            Me.myDisplay = ""
            Me.mySearchKey = ""
            Me.myWellUse = ""
            Me.myPage = ""
            Me.myAddressTypeDisplay = ""
        End Sub

        ' <summary>
        ' Copy this instance of CScanDisplay to the new instance of CScanDisplay.
        ' </summary>
        ' <returns>the new instance of CScanDisplay.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CScanDisplay
            ' Strings are immutable, so copying the references gives an independent record.
            Dim objNew As New CScanDisplay
            With objNew
                .Display = Me.Display
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .Page = Me.Page
                .AddressTypeDisplay = Me.AddressTypeDisplay
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CScanDisplay 
        '         with CScanDisplay instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CScanDisplay instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScanDisplay) As Boolean
            ' Fields are compared one by one, ordinal and case-sensitive, and the method returns
            ' at the first mismatch. objInfo must not be Nothing. A field set to Nothing on this
            ' instance throws NullReferenceException.
            With objInfo
                If Not Me.Display.Equals(.Display) Then Return False
                If Not Me.SearchKey.Equals(.SearchKey) Then Return False
                If Not Me.WellUse.Equals(.WellUse) Then Return False
                If Not Me.Page.Equals(.Page) Then Return False
                If Not Me.AddressTypeDisplay.Equals(.AddressTypeDisplay) Then Return False

            End With

            Return True
        End Function

    End Class
End Namespace
