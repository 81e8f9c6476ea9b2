' Records the outcome of a check as two parallel sets of Boolean flags: one marks which setting
' categories have errors and the other marks which were edited. Both sets cover the same 17
' categories, start with every flag False, and change one flag at a time through plain properties.
' Callers raise the flags they find, then ask each set whether any flag is up through
' IsExistsErrorData or IsExistsEditedData. The two sets share no state, so raising an error flag
' never marks the same category as edited.
Namespace GUI.Main
Public Class CCheckResult

    ''' <summary>
    ''' This is a public field, not a property, so callers reach flags as Errors.Auth and so on, and
    ''' any code can replace the whole object.
    ''' </summary>
    Public Errors As CError
    Public Edited As CEdited

    ''' <summary>
    ''' Because both objects are created here, a new result reports no errors and no edits until
    ''' some flag is set.
    ''' </summary>
    Public Sub New()
        Errors = New CError
        Edited = New CEdited
    End Sub

    ''' <summary>
    ''' Holds one error flag per category. Adding a category needs four matching changes: a field, a
    ''' property, a line in New and a term in the IsExistsErrorData condition. A flag left out of
    ''' that condition is stored but never makes the result report an error.
    ''' </summary>
    Public Class CError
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
        Private myProgramPageName As Boolean
        Private myOperationLevel As Boolean
        Private myAuthServerDetail As Boolean
        Private myAuthDataSearch As Boolean

        ''' <summary>
        ''' easy auth
        ''' </summary>
        Private myPrintEasyAuth As Boolean

        ''' <summary>
        ''' card information write setting
        ''' </summary>
        Private myCardInformationWriteSetting As Boolean

        ''' <summary>
        ''' Sets each of the 17 flags to False, the value a Boolean field already has before any
        ''' assignment, so a new object reports no error.
        ''' </summary>
        Public Sub New()
            myAuth = False
            myAuthServer = False
            myTrack = False
            myUser = False
            myAbbr = False
            myGroup = False
            myProgram = False
            mySubject = False
            myContent = False
            myPrefixSuffix = False
            myAdmin = False
            myProgramPageName = False
            myOperationLevel = False
            myAuthServerDetail = False
            myAuthDataSearch = False
            myPrintEasyAuth = False
            myCardInformationWriteSetting = False
        End Sub

        ''' <summary>
        ''' Each property below reads and writes its field directly, with no check and no side
        ''' effect. Writing False clears the flag, and the aggregate property sees the change on its
        ''' next read.
        ''' </summary>
        Public Property Auth() As Boolean
            Get
                Return myAuth
            End Get
            Set(ByVal value As Boolean)
                myAuth = value
            End Set
        End Property

        Public Property AuthServer() As Boolean
            Get
                Return myAuthServer
            End Get
            Set(ByVal value As Boolean)
                myAuthServer = value
            End Set
        End Property

        Public Property Track() As Boolean
            Get
                Return myTrack
            End Get
            Set(ByVal value As Boolean)
                myTrack = value
            End Set
        End Property

        Public Property User() As Boolean
            Get
                Return myUser
            End Get
            Set(ByVal value As Boolean)
                myUser = value
            End Set
        End Property

        Public Property Abbr() As Boolean
            Get
                Return myAbbr
            End Get
            Set(ByVal value As Boolean)
                myAbbr = value
            End Set
        End Property

        Public Property Group() As Boolean
            Get
                Return myGroup
            End Get
            Set(ByVal value As Boolean)
                myGroup = value
            End Set
        End Property

        Public Property Program() As Boolean
            Get
                Return myProgram
            End Get
            Set(ByVal value As Boolean)
                myProgram = value
            End Set
        End Property

        Public Property Subject() As Boolean
            Get
                Return mySubject
            End Get
            Set(ByVal value As Boolean)
                mySubject = value
            End Set
        End Property

        Public Property Content() As Boolean
            Get
                Return myContent
            End Get
            Set(ByVal value As Boolean)
                myContent = value
            End Set
        End Property

        Public Property PrefixSuffix() As Boolean
            Get
                Return myPrefixSuffix
            End Get
            Set(ByVal value As Boolean)
                myPrefixSuffix = value
            End Set
        End Property

        Public Property Admin() As Boolean
            Get
                Return myAdmin
            End Get
            Set(ByVal value As Boolean)
                myAdmin = value
            End Set
        End Property

        Public Property ProgramPageName() As Boolean
            Get
                Return myProgramPageName
            End Get
            Set(ByVal value As Boolean)
                myProgramPageName = value
            End Set
        End Property

        Public Property OperationLevel() As Boolean
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As Boolean)
                myOperationLevel = value
            End Set
        End Property

        Public Property AuthServerDetail() As Boolean
            Get
                Return myAuthServerDetail
            End Get
            Set(ByVal value As Boolean)
                myAuthServerDetail = value
            End Set
        End Property

        Public Property AuthDataSearch() As Boolean
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal value As Boolean)
                myAuthDataSearch = value
            End Set
        End Property

        ''' <summary>
        ''' easy auth
        ''' </summary>
        Public Property PrintEasyAuth() As Boolean
            Get
                Return myPrintEasyAuth
            End Get
            Set(ByVal value As Boolean)
                myPrintEasyAuth = value
            End Set
        End Property

        ''' <summary>
        ''' card information write setting
        ''' </summary>
        Public Property CardInformationWriteSetting() As Boolean
            Get
                Return myCardInformationWriteSetting
            End Get
            Set(ByVal value As Boolean)
                myCardInformationWriteSetting = value
            End Set
        End Property

        ''' <summary>
        ''' This value is computed on each read, not stored. OrElse stops at the first True flag, so
        ''' the result is True if any one of the 17 flags is set. With only
        ''' CardInformationWriteSetting True, every earlier term is False and the last one makes the
        ''' result True; with no flag set, it is False.
        ''' </summary>
        Public ReadOnly Property IsExistsErrorData() As Boolean
            Get
                If myAuth OrElse myAuthServer OrElse myTrack OrElse myUser OrElse myAbbr OrElse myGroup OrElse myProgram OrElse mySubject OrElse myContent OrElse myPrefixSuffix OrElse myAdmin OrElse myProgramPageName OrElse myOperationLevel OrElse myAuthServerDetail OrElse myAuthDataSearch OrElse myPrintEasyAuth OrElse myCardInformationWriteSetting Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Mirrors CError with the same 17 categories but records which settings were changed. The two
    ''' classes share no code, so a category added to one has to be added to the other by hand to
    ''' keep them parallel.
    ''' </summary>
    Public Class CEdited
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
        Private myProgramPageName As Boolean
        Private myOperationLevel As Boolean
        Private myAuthServerDetail As Boolean
        Private myAuthDataSearch As Boolean

        ''' <summary>
        ''' easy auth
        ''' </summary>
        Private myPrintEasyAuth As Boolean

        ''' <summary>
        ''' card information write setting
        ''' </summary>
        Private myCardInformationWriteSetting As Boolean

        ''' <summary>
        ''' Starts every edited flag at False, so a new object reports no edits.
        ''' </summary>
        Public Sub New()
            myAuth = False
            myAuthServer = False
            myTrack = False
            myUser = False
            myAbbr = False
            myGroup = False
            myProgram = False
            mySubject = False
            myContent = False
            myPrefixSuffix = False
            myAdmin = False
            myProgramPageName = False
            myOperationLevel = False
            myAuthServerDetail = False
            myAuthDataSearch = False
            myPrintEasyAuth = False
            myCardInformationWriteSetting = False
        End Sub

        ''' <summary>
        ''' As in CError, these accessors store the value exactly as given, and setting Auth here
        ''' has no effect on Errors.Auth.
        ''' </summary>
        Public Property Auth() As Boolean
            Get
                Return myAuth
            End Get
            Set(ByVal value As Boolean)
                myAuth = value
            End Set
        End Property

        Public Property AuthServer() As Boolean
            Get
                Return myAuthServer
            End Get
            Set(ByVal value As Boolean)
                myAuthServer = value
            End Set
        End Property

        Public Property Track() As Boolean
            Get
                Return myTrack
            End Get
            Set(ByVal value As Boolean)
                myTrack = value
            End Set
        End Property

        Public Property User() As Boolean
            Get
                Return myUser
            End Get
            Set(ByVal value As Boolean)
                myUser = value
            End Set
        End Property

        Public Property Abbr() As Boolean
            Get
                Return myAbbr
            End Get
            Set(ByVal value As Boolean)
                myAbbr = value
            End Set
        End Property

        Public Property Group() As Boolean
            Get
                Return myGroup
            End Get
            Set(ByVal value As Boolean)
                myGroup = value
            End Set
        End Property

        Public Property Program() As Boolean
            Get
                Return myProgram
            End Get
            Set(ByVal value As Boolean)
                myProgram = value
            End Set
        End Property

        Public Property Subject() As Boolean
            Get
                Return mySubject
            End Get
            Set(ByVal value As Boolean)
                mySubject = value
            End Set
        End Property

        Public Property Content() As Boolean
            Get
                Return myContent
            End Get
            Set(ByVal value As Boolean)
                myContent = value
            End Set
        End Property

        Public Property PrefixSuffix() As Boolean
            Get
                Return myPrefixSuffix
            End Get
            Set(ByVal value As Boolean)
                myPrefixSuffix = value
            End Set
        End Property

        Public Property Admin() As Boolean
            Get
                Return myAdmin
            End Get
            Set(ByVal value As Boolean)
                myAdmin = value
            End Set
        End Property

        Public Property ProgramPageName() As Boolean
            Get
                Return myProgramPageName
            End Get
            Set(ByVal value As Boolean)
                myProgramPageName = value
            End Set
        End Property

        Public Property OperationLevel() As Boolean
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As Boolean)
                myOperationLevel = value
            End Set
        End Property

        Public Property AuthServerDetail() As Boolean
            Get
                Return myAuthServerDetail
            End Get
            Set(ByVal value As Boolean)
                myAuthServerDetail = value
            End Set
        End Property

        Public Property AuthDataSearch() As Boolean
            Get
                Return myAuthDataSearch
            End Get
            Set(ByVal value As Boolean)
                myAuthDataSearch = value
            End Set
        End Property

        ''' <summary>
        ''' easy auth
        ''' </summary>
        Public Property PrintEasyAuth() As Boolean
            Get
                Return myPrintEasyAuth
            End Get
            Set(ByVal value As Boolean)
                myPrintEasyAuth = value
            End Set
        End Property

        ''' <summary>
        ''' card information write setting
        ''' </summary>
        Public Property CardInformationWriteSetting() As Boolean
            Get
                Return myCardInformationWriteSetting
            End Get
            Set(ByVal value As Boolean)
                myCardInformationWriteSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Applies the IsExistsErrorData rule to the edited flags: True as soon as any one of the
        ''' 17 is True, and False only when all are False.
        ''' </summary>
        Public ReadOnly Property IsExistsEditedData() As Boolean
            Get
                If myAuth OrElse myAuthServer OrElse myTrack OrElse myUser OrElse myAbbr OrElse myGroup OrElse myProgram OrElse mySubject OrElse myContent OrElse myPrefixSuffix OrElse myAdmin OrElse myProgramPageName OrElse myOperationLevel OrElse myAuthServerDetail OrElse myAuthDataSearch OrElse myPrintEasyAuth OrElse myCardInformationWriteSetting Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

    End Class

End Class
End Namespace
