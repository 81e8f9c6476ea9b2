' Records the outcome of a check as two independent sets of eleven Boolean flags, one for errors
' and one for edits, both keyed by the same setting areas. A CCheckResult creates one CError and
' one CEdited in its constructor. Callers then set individual flags through the properties and
' finally ask IsExistsErrorData or IsExistsEditedData whether any flag in that set is True. The
' two nested classes share no state, so marking an area as edited never marks it as an error, or
' the reverse. Setters store the value as given, so a flag set to True stays True until it is set
' back to False.
Namespace GUI.Main

    ''' <summary>
    ''' Both fields are public and writable, so a caller can replace either object or set it to
    ''' Nothing; only the constructor guarantees that they start non-Nothing.
    ''' </summary>
    Public Class CCheckResult
        ''' <summary>
        ''' Contains [Error] data
        ''' </summary>
        ''' <remarks></remarks>
        Public Errors As CError
        ''' <summary>
        ''' Contains [Edited] data
        ''' </summary>
        ''' <remarks></remarks>
        Public Edited As CEdited

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Created in the constructor so that code can write result.Errors.Auth = True without
            ' a Nothing check.
            Me.Errors = New CError
            ' A fresh CEdited has every flag False, so IsExistsEditedData stays False until some
            ' area is marked.
            Me.Edited = New CEdited
        End Sub

        ''' <summary>
        ''' Represents the property [Error] data
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CError

#Region "Variable"

            ''' <summary>
            ''' Each private field backs the property of the same name without the "my" prefix, and
            ''' every one of them takes part in the OR in IsExistsErrorData.
            ''' </summary>
            Private myAdmin As Boolean

            Private myAuth As Boolean

            Private myAuthServer As Boolean

            Private myTrack As Boolean

            Private myUser As Boolean

            Private myAbbr As Boolean

            Private myGroup As Boolean

            Private myProgram As Boolean

            Private mySubject As Boolean

            Private myContent As Boolean

            ''' <summary>
            ''' This is the last field in the error set. The constructor and IsExistsErrorData each
            ''' list all eleven fields by hand, so a new area has to be added in both places to be
            ''' reset and counted.
            ''' </summary>
            Private myPrefixSuffix As Boolean
#End Region

#Region "Property"

            ''' <summary>
            ''' Constructor
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' The explicit False assignments match the Boolean default, so a new CError
                ' reports no error in any area.
                Me.myAuth = False
                Me.myAuthServer = False
                Me.myTrack = False
                Me.myUser = False
                Me.myAbbr = False
                Me.myGroup = False
                Me.myProgram = False
                Me.mySubject = False
                Me.myContent = False
                Me.myPrefixSuffix = False
                Me.myAdmin = False
            End Sub

            ''' <summary>
            ''' Auth
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Auth() As Boolean
                Get
                    ' Plain backing-field access. The setters do no validation and raise no change
                    ' notification, so code that needs a current value has to read the flag again.
                    Return Me.myAuth
                End Get
                Set(ByVal value As Boolean)
                    Me.myAuth = value
                End Set
            End Property
            ''' <summary>
            ''' AuthServer
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property AuthServer() As Boolean
                Get
                    Return Me.myAuthServer
                End Get
                Set(ByVal value As Boolean)
                    Me.myAuthServer = value
                End Set
            End Property
            ''' <summary>
            ''' Track
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Track() As Boolean
                Get
                    Return Me.myTrack
                End Get
                Set(ByVal value As Boolean)
                    Me.myTrack = value
                End Set
            End Property
            ''' <summary>
            ''' User
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property User() As Boolean
                Get
                    Return Me.myUser
                End Get
                Set(ByVal value As Boolean)
                    Me.myUser = value
                End Set
            End Property
            ''' <summary>
            ''' Abbr
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Abbr() As Boolean
                Get
                    Return Me.myAbbr
                End Get
                Set(ByVal value As Boolean)
                    Me.myAbbr = value
                End Set
            End Property
            ''' <summary>
            ''' Group
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Group() As Boolean
                Get
                    Return Me.myGroup
                End Get
                Set(ByVal value As Boolean)
                    Me.myGroup = value
                End Set
            End Property
            ''' <summary>
            ''' Program
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Program() As Boolean
                Get
                    Return Me.myProgram
                End Get
                Set(ByVal value As Boolean)
                    Me.myProgram = value
                End Set
            End Property
            ''' <summary>
            ''' Subject
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Subject() As Boolean
                Get
                    Return Me.mySubject
                End Get
                Set(ByVal value As Boolean)
                    Me.mySubject = value
                End Set
            End Property
            ''' <summary>
            ''' Content
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Content() As Boolean
                Get
                    Return Me.myContent
                End Get
                Set(ByVal value As Boolean)
                    Me.myContent = value
                End Set
            End Property
            ''' <summary>
            ''' PrefixSuffix
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property PrefixSuffix() As Boolean
                Get
                    Return Me.myPrefixSuffix
                End Get
                Set(ByVal value As Boolean)
                    Me.myPrefixSuffix = value
                End Set
            End Property
            ''' <summary>
            ''' Admin
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Admin() As Boolean
                Get
                    ' Admin is part of the any-error check just like the other ten flags, even
                    ' though its field is declared first and reset last.
                    Return Me.myAdmin
                End Get
                Set(ByVal value As Boolean)
                    Me.myAdmin = value
                End Set
            End Property
            ''' <summary>
            ''' Check exist Error data
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property IsExistsErrorData() As Boolean
                Get
                    ' Or rather than OrElse evaluates all eleven flags, which only reads fields.
                    ' The result is True if at least one flag is set: only Group True gives True,
                    ' and all False gives False.
                    Return (Me.myAuth Or Me.myAuthServer Or Me.myTrack Or Me.myUser Or Me.myAbbr Or Me.myGroup Or Me.myProgram Or Me.mySubject Or Me.myContent Or Me.myPrefixSuffix Or Me.myAdmin)
                End Get
            End Property

#End Region

        End Class

        ''' <summary>
        ''' Represents the property [Edited] data
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CEdited

#Region "Variable"
            ''' <summary>
            ''' Holds the same eleven areas as CError but separately, so an area can be edited
            ''' without an error, in error without an edit, both, or neither.
            ''' </summary>
            Private myAdmin As Boolean
            Private myAuth As Boolean

            Private myAuthServer As Boolean

            Private myTrack As Boolean

            Private myUser As Boolean

            Private myAbbr As Boolean

            Private myGroup As Boolean

            Private myProgram As Boolean

            Private mySubject As Boolean

            Private myContent As Boolean

            Private myPrefixSuffix As Boolean
#End Region

#Region "Property"
            ''' <summary>
            ''' Constructor
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' Resets every edited flag to False, which is the same starting state as a new
                ' CError.
                Me.myAuth = False

                Me.myAuthServer = False

                Me.myTrack = False

                Me.myUser = False

                Me.myAbbr = False

                Me.myGroup = False

                Me.myProgram = False

                Me.mySubject = False

                Me.myContent = False

                Me.myPrefixSuffix = False
                Me.myAdmin = False
            End Sub

            ''' <summary>
            ''' Auth
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Auth() As Boolean
                Get
                    ' The property names here match CError's one for one, so each area has exactly
                    ' one flag in each set.
                    Return Me.myAuth
                End Get
                Set(ByVal value As Boolean)
                    Me.myAuth = value
                End Set
            End Property
            ''' <summary>
            ''' AuthServer
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property AuthServer() As Boolean
                Get
                    Return Me.myAuthServer
                End Get
                Set(ByVal value As Boolean)
                    Me.myAuthServer = value
                End Set
            End Property
            ''' <summary>
            ''' Track
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Track() As Boolean
                Get
                    Return Me.myTrack
                End Get
                Set(ByVal value As Boolean)
                    Me.myTrack = value
                End Set
            End Property
            ''' <summary>
            ''' User
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property User() As Boolean
                Get
                    Return Me.myUser
                End Get
                Set(ByVal value As Boolean)
                    Me.myUser = value
                End Set
            End Property
            ''' <summary>
            ''' Abbr
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Abbr() As Boolean
                Get
                    Return Me.myAbbr
                End Get
                Set(ByVal value As Boolean)
                    Me.myAbbr = value
                End Set
            End Property
            ''' <summary>
            ''' Group
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Group() As Boolean
                Get
                    Return Me.myGroup
                End Get
                Set(ByVal value As Boolean)
                    Me.myGroup = value
                End Set
            End Property
            ''' <summary>
            ''' Program
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Program() As Boolean
                Get
                    Return Me.myProgram
                End Get
                Set(ByVal value As Boolean)
                    Me.myProgram = value
                End Set
            End Property
            ''' <summary>
            ''' Subject
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Subject() As Boolean
                Get
                    Return Me.mySubject
                End Get
                Set(ByVal value As Boolean)
                    Me.mySubject = value
                End Set
            End Property
            ''' <summary>
            ''' Content
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Content() As Boolean
                Get
                    Return Me.myContent
                End Get
                Set(ByVal value As Boolean)
                    Me.myContent = value
                End Set
            End Property
            ''' <summary>
            ''' PrefixSuffix
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property PrefixSuffix() As Boolean
                Get
                    Return Me.myPrefixSuffix
                End Get
                Set(ByVal value As Boolean)
                    Me.myPrefixSuffix = value
                End Set
            End Property
            ''' <summary>
            ''' Admin
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Admin() As Boolean
                Get
                    Return Me.myAdmin
                End Get
                Set(ByVal value As Boolean)
                    ' Setting Admin back to False clears only that area; IsExistsEditedData stays
                    ' True while any other edited flag is still True.
                    Me.myAdmin = value
                End Set
            End Property
            ''' <summary>
            ''' Check exist Edited data
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property IsExistsEditedData() As Boolean
                Get
                    ' Runs the same any-flag test as IsExistsErrorData, but over the edited set:
                    ' Subject True with every other flag False gives True.
                    Return (Me.myAuth Or Me.myAuthServer Or Me.myTrack Or Me.myUser Or Me.myAbbr Or Me.myGroup Or Me.myProgram Or Me.mySubject Or Me.myContent Or Me.myPrefixSuffix Or Me.myAdmin)
                End Get
            End Property
#End Region

        End Class

    End Class

End Namespace
