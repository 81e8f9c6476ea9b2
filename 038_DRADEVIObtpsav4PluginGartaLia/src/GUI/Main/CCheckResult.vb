' Holds two parallel sets of per-category Boolean flags for one check result: Errors marks
' categories with invalid data and Edited marks categories that were changed. Each outer object
' creates its own CError and CEdited, so separate results never share flags. Callers set
' individual flags through the properties, then read IsExistsErrorData or IsExistsEditedData to
' learn whether any category is marked. Both nested classes cover the same thirteen categories, so
' a new category needs a field, a property and an OR term in each class to keep them aligned.
Imports System
Namespace GUI.Main
Public Class CCheckResult

    ''' <summary>
    ''' Public fields rather than read-only properties, so callers may replace either object. A
    ''' fresh instance starts with every flag False.
    ''' </summary>
    Public Errors As New CError
    Public Edited As New CEdited

    Public Class CError
        ''' <summary>
        ''' Error flags, one per category, each False until a caller sets it; they are independent
        ''' of the matching Edited flags.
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
        Private myProgramPageName As Boolean
        Private myOperationLevel As Boolean
        ''' <summary>
        ''' Sets every flag to False explicitly, the same value Boolean fields already start with,
        ''' so a new object reports no errors.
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
        End Sub
        ''' <summary>
        ''' Each property below is a plain read/write wrapper over its own field, with no validation
        ''' and no side effects. Setting one flag changes no other flag and does not touch the
        ''' Edited set.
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
        ''' <summary>
        ''' Check if Any data have error
        ''' </summary>
        Public ReadOnly Property IsExistsErrorData() As Boolean
            Get

                ' True as soon as any one of the thirteen flags is set, checked left to right with
                ' short-circuit OrElse. For example, only Subject set gives True, and all flags
                ' False gives False. A flag left out of this expression would never affect the
                ' result.
                If myAuth OrElse myAuthServer OrElse myTrack OrElse myUser OrElse myAbbr OrElse myGroup OrElse myProgram OrElse mySubject OrElse myContent OrElse myPrefixSuffix OrElse myAdmin OrElse myProgramPageName OrElse myOperationLevel Then
                    Return True
                Else
                    Return False
                End If

            End Get
        End Property
    End Class


    ''' <summary>
    ''' Save data had been edited by corresponding category
    ''' </summary>
    Public Class CEdited
        ''' <summary>
        ''' The same thirteen categories as CError, held in separate fields, so the edited and error
        ''' states of a category are tracked independently.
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
        Private myProgramPageName As Boolean
        Private myOperationLevel As Boolean
        ''' <summary>
        ''' Starts with nothing marked as edited, so IsExistsEditedData is False until a caller sets
        ''' a flag.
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
        End Sub
        ''' <summary>
        ''' These wrappers work like those in CError. Marking a category as edited does not mark it
        ''' as an error, and clearing it does not clear the error.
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
        ''' <summary>
        ''' Check if Any data have edited
        ''' </summary>
        Public ReadOnly Property IsExistsEditedData() As Boolean
            Get

                ' True when at least one of the thirteen edited flags is set; it uses the same OR
                ' chain and order as IsExistsErrorData. For example, only OperationLevel set gives
                ' True.
                If myAuth OrElse myAuthServer OrElse myTrack OrElse myUser OrElse myAbbr OrElse myGroup OrElse myProgram OrElse mySubject OrElse myContent OrElse myPrefixSuffix OrElse myAdmin OrElse myProgramPageName OrElse myOperationLevel Then
                    Return True
                Else
                    Return False
                End If

            End Get
        End Property
    End Class
End Class

End Namespace
