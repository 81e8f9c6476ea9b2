Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    ''' One TSI entry. Destination picks which of BoxNo, AbbrNo or GroupAbbrNo applies. The others
    ''' stay stored but are ignored by the IsLinkedTo checks.
    ''' </summary>
    Public Class CTsiSetting

        ''' <summary>
        ''' Preservation Index
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String
        ''' <summary>
        ''' The destination set to Tsi information
        ''' </summary>
        ''' <remarks></remarks>
        Private myDestination As String

        ''' <summary>
        ''' Tsi information (up to 20 chars)
        ''' </summary>
        ''' <remarks></remarks>
        Private myTsiInfo As String

        ''' <summary>
        ''' Box number to save (3 digits)
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxNo As String

        ''' <summary>
        ''' Mail address set (only Destination is Abbr valid)
        ''' </summary>
        ''' <remarks></remarks>
        Private myEmail As String

        ''' <summary>
        ''' Abbreviated Number<br></br>
        ''' 
        ''' <br>An abbreviation number to save the number of Tsi</br>
        ''' <br>But, Only if Destinationtype is Abbr,a number is valid</br>
        ''' </summary>
        ''' <remarks></remarks>
        Private myAbbrNo As String

        ''' <summary>
        ''' Abbreviated collection number<br></br>
        ''' 
        ''' <br>An abbreviation number to save the number of Tsi</br>
        ''' <br>But, Only if Destinationtype is GroupAbbr,a number is valid</br>
        ''' </summary>
        ''' <remarks></remarks>
        Private myGroupAbbrNo As String

        ''' <summary>
        ''' The IsDestination methods compare against these exactly and case-sensitively. Any other
        ''' text, including the default empty string, matches none of them.
        ''' </summary>
        Public Const Destination_None As String = "None"
        Public Const Destination_Box As String = "Box"
        Public Const Destination_Abbr As String = "Abbr"
        Public Const Destination_GroupAbbr As String = "GroupAbbr"


        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' The destination set to Tsi information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Destination() As String
            Get
                Return myDestination
            End Get
            Set(ByVal value As String)
                myDestination = value
            End Set
        End Property

        ''' <summary>
        ''' Tsi information (up to 20 chars)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TsiInfo() As String
            Get
                Return myTsiInfo
            End Get
            Set(ByVal value As String)
                myTsiInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Box number to save (3 digits)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal value As String)
                myBoxNo = value
            End Set
        End Property

        ''' <summary>
        ''' Mail address set (only Destination is Abbr valid)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Email() As String
            Get
                Return myEmail
            End Get
            Set(ByVal value As String)
                myEmail = value
            End Set
        End Property
        ''' <summary>
        ''' Abbreviated Number
        ''' </summary>
        ''' <remarks>
        ''' <br>An abbreviation number to save the number of Tsi</br>
        ''' <br>But, Only if Destinationtype is Abbr,a number is valid</br>
        ''' </remarks>
        Public Property AbbrNo() As String
            Get
                Return myAbbrNo
            End Get
            Set(ByVal value As String)
                myAbbrNo = value
            End Set
        End Property

        ''' <summary>
        ''' Abbreviated collection number
        ''' </summary>
        ''' <remarks>
        ''' <br>An abbreviation number to save the number of Tsi</br>
        ''' <br>But, Only if Destinationtype is GroupAbbr,a number is valid</br>
        ''' </remarks>
        Public Property GroupAbbrNo() As String
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal value As String)
                myGroupAbbrNo = value
            End Set
        End Property

        ''' <summary>
        '''   Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' All fields start empty, so a new entry has no destination. Even IsDestinationNone is
            ' False until Destination is set to "None".
            myIndex = ""
            myDestination = ""
            myTsiInfo = ""
            myBoxNo = ""
            myEmail = ""
            myAbbrNo = ""
            myGroupAbbrNo = ""
        End Sub

        ''' <summary>
        ''' Copies every field, including numbers that do not apply to the current Destination.
        ''' </summary>
        Public Function Copy() As CTsiSetting
            Dim objNewInstance As New CTsiSetting()
            With objNewInstance
                .Index = Me.Index
                .Destination = Me.Destination
                .TsiInfo = Me.TsiInfo
                .BoxNo = Me.BoxNo
                .Email = Me.Email
                .AbbrNo = Me.AbbrNo
                .GroupAbbrNo = Me.GroupAbbrNo
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Compares all seven fields, even inactive ones. Two entries routing to the same box are
        ''' unequal if a stale AbbrNo differs. objInfo and every field must be non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsiSetting) As Boolean
            Dim objTarget As CTsiSetting = objInfo
            If Not Me.Index.Equals(objTarget.Index) Then
                Return False
            End If
            If Not Me.Destination.Equals(objTarget.Destination) Then
                Return False
            End If
            If Not Me.TsiInfo.Equals(objTarget.TsiInfo) Then
                Return False
            End If
            If Not Me.BoxNo.Equals(objTarget.BoxNo) Then
                Return False
            End If
            If Not Me.Email.Equals(objTarget.Email) Then
                Return False
            End If
            If Not Me.AbbrNo.Equals(objTarget.AbbrNo) Then
                Return False
            End If
            If Not Me.GroupAbbrNo.Equals(objTarget.GroupAbbrNo) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function


        Public Function IsDestinationAbbr() As Boolean
            ' Nothing counts as no match rather than an error.
            If Destination Is Nothing Then
                Return False
            End If
            If Destination_Abbr.Equals(Destination) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsDestinationBox() As Boolean
            If Destination Is Nothing Then
                Return False
            End If
            If Destination_Box.Equals(Destination) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsDestinationGroupAbbr() As Boolean
            If Destination Is Nothing Then
                Return False
            End If
            If Destination_GroupAbbr.Equals(Destination) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Only the literal "None" gives True; an empty Destination gives False.
        ''' </summary>
        Public Function IsDestinationNone() As Boolean
            If Destination Is Nothing Then
                Return False
            End If
            If Destination_None.Equals(Destination) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Whether I specify the Abbr as the destination
        ''' </summary>
        ''' <param name="abbrNo"></param>
        ''' <returns>true:Yes the destination is the abbr
        ''' False:No, the destination isn't that abbr</returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' Checks Destination first, so an AbbrNo left over from an earlier Abbr destination
            ' does not count once the entry routes elsewhere.
            If Not IsDestinationAbbr() Then
                Return False
            End If
            ' abbrNo must not be Nothing. The match is exact text, so "01" does not match "1".
            If abbrNo.Equals(Me.AbbrNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Whether I specify the GroupAbbr as the destination
        ''' </summary>
        ''' <param name="groupabbrNo"></param>
        ''' <returns>true:Yes the destination is the groupabbr
        ''' False:No, the destination isn't that groupabbr</returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToGroupAbbr(ByVal GroupabbrNo As String) As Boolean
            ' Same rule as IsLinkedToAbbr, checked against GroupAbbrNo.
            If Not IsDestinationGroupAbbr() Then
                Return False
            End If
            If GroupabbrNo.Equals(Me.GroupAbbrNo) Then
                Return True
            End If
            Return False
        End Function

        Public Function IsLinkedToBox(ByVal BoxID As String) As Boolean
            ' Only Box destinations can match. BoxID must not be Nothing and is compared as exact
            ' text with BoxNo.
            If Not IsDestinationBox() Then
                Return False
            End If
            If BoxID.Equals(BoxNo) Then
                Return True
            End If
            Return False
        End Function


    End Class


End Namespace
