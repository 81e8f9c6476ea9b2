' Holds two independent sets of sixteen named Boolean flags, one in Errors and one in Edited,
' covering areas such as Auth, Track, User, Group and PrintEasyAuth. Callers set single flags
' through plain properties, then read IsExistsErrorData or IsExistsEditedData. Each of these
' combines every flag of its own set into one answer, recomputed at each read. The two sets share
' no fields, so setting Errors.Auth leaves Edited.Auth as it was. No member here clears flags;
' they stay as set until a caller writes False or replaces the object.
Namespace GUI.Main

    ''' <summary>
    ''' The class's only members are the two nested types and the two fields that hold one instance
    ''' of each. A new CCheckResult therefore starts with every flag in both sets False.
    ''' </summary>
    Public Class CCheckResult

        ''' <summary>
        ''' Errors is a public, writable field, not a read-only property. A caller can swap in
        ''' another CError, which drops every flag set on the old one.
        ''' </summary>
        Public Errors As New CError
        ''' <summary>
        ''' Edited is a separate object from Errors, so marking an area as edited never affects the
        ''' error answer.
        ''' </summary>
        Public Edited As New CEdited

        ''' <summary>
        ''' Every property is a plain get and set over its own private field, with no validation or
        ''' change event. Only IsExistsErrorData derives anything from them.
        ''' </summary>
        Public Class CError
            ''' <summary>
            ''' myAdmin has no initializer, but a Boolean field defaults to False, so it starts the
            ''' same as the other fifteen.
            ''' </summary>
            Private myAdmin As Boolean
            Private myAuth As Boolean = False
            Private myAuthServer As Boolean = False
            Private myTrack As Boolean = False
            Private myUser As Boolean = False
            Private myAbbr As Boolean = False
            Private myGroup As Boolean = False
            Private myProgram As Boolean = False
            Private mySubject As Boolean = False
            Private myContent As Boolean = False
            Private myPrefixSuffix As Boolean = False
            Private myProgramPageName As Boolean = False
            Private myOperationLevel As Boolean = False
            Private myAuthServerDetail As Boolean = False
            Private myAuthDataSearch As Boolean = False
            Private myPrintEasyAuth As Boolean = False

            ''' <summary>
            ''' On Authentication tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Auth() As Boolean
                Get
                    ' Reading a flag has no side effects. IsExistsErrorData reads the backing
                    ' field directly rather than going through this getter.
                    Return myAuth
                End Get
                Set(ByVal value As Boolean)
                    ' Setting True here is enough to make IsExistsErrorData return True, whatever
                    ' the other fifteen flags hold.
                    myAuth = value
                End Set
            End Property

            ''' <summary>
            ''' On Authentication Server tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property AuthServer() As Boolean
                Get
                    Return myAuthServer
                End Get
                Set(ByVal value As Boolean)
                    myAuthServer = value
                End Set
            End Property

            ''' <summary>
            ''' On Account tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Track() As Boolean
                Get
                    Return myTrack
                End Get
                Set(ByVal value As Boolean)
                    myTrack = value
                End Set
            End Property

            ''' <summary>
            ''' On User tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property User() As Boolean
                Get
                    Return myUser
                End Get
                Set(ByVal value As Boolean)
                    myUser = value
                End Set
            End Property

            ''' <summary>
            ''' On Abbreviated tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Abbr() As Boolean
                Get
                    Return myAbbr
                End Get
                Set(ByVal value As Boolean)
                    myAbbr = value
                End Set
            End Property

            ''' <summary>
            ''' On Group tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Group() As Boolean
                Get
                    Return myGroup
                End Get
                Set(ByVal value As Boolean)
                    myGroup = value
                End Set
            End Property

            ''' <summary>
            ''' On Program tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Program() As Boolean
                Get
                    Return myProgram
                End Get
                Set(ByVal value As Boolean)
                    myProgram = value
                End Set
            End Property

            ''' <summary>
            ''' On Subject tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Subject() As Boolean
                Get
                    Return mySubject
                End Get
                Set(ByVal value As Boolean)
                    mySubject = value
                End Set
            End Property

            ''' <summary>
            ''' On Content tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Content() As Boolean
                Get
                    Return myContent
                End Get
                Set(ByVal value As Boolean)
                    myContent = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over myPrefixSuffix. IsExistsErrorData counts it like every documented
            ''' flag.
            ''' </summary>
            Public Property PrefixSuffix() As Boolean
                Get
                    Return myPrefixSuffix
                End Get
                Set(ByVal value As Boolean)
                    myPrefixSuffix = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over myAdmin. Although its field is declared first, the aggregate
            ''' checks it after PrefixSuffix, which makes no difference to the result.
            ''' </summary>
            Public Property Admin() As Boolean
                Get
                    Return myAdmin
                End Get
                Set(ByVal value As Boolean)
                    myAdmin = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over myProgramPageName. It is independent of Program, so setting one
            ''' leaves the other unchanged.
            ''' </summary>
            Public Property ProgramPageName() As Boolean
                Get
                    Return myProgramPageName
                End Get
                Set(ByVal value As Boolean)
                    myProgramPageName = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over myOperationLevel, with no side effects beyond its contribution to
            ''' IsExistsErrorData.
            ''' </summary>
            Public Property OperationLevel() As Boolean
                Get
                    Return myOperationLevel
                End Get
                Set(ByVal value As Boolean)
                    myOperationLevel = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over myAuthServerDetail. It is separate from AuthServer, and both are
            ''' checked by the aggregate.
            ''' </summary>
            Public Property AuthServerDetail() As Boolean
                Get
                    Return myAuthServerDetail
                End Get
                Set(ByVal value As Boolean)
                    myAuthServerDetail = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over myAuthDataSearch, with no side effects beyond its contribution to
            ''' IsExistsErrorData.
            ''' </summary>
            Public Property AuthDataSearch() As Boolean
                Get
                    Return myAuthDataSearch
                End Get
                Set(ByVal value As Boolean)
                    myAuthDataSearch = value
                End Set
            End Property


            ''' <summary>
            ''' A plain flag over myPrintEasyAuth. It is the last flag the aggregate checks.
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
            ''' Returns False only when all sixteen flags are False. For example, setting only
            ''' PrintEasyAuth to True makes it return True. A flag added later must also be added to
            ''' this condition, or it can be set without ever counting.
            ''' </summary>
            Public ReadOnly Property IsExistsErrorData() As Boolean
                Get
                    ' AndAlso stops at the first True flag, and the order of the terms does not
                    ' change the result.
                    If myAuth = False _
                        AndAlso myAuthServer = False _
                        AndAlso myTrack = False _
                        AndAlso myUser = False _
                        AndAlso myAbbr = False _
                        AndAlso myGroup = False _
                        AndAlso myProgram = False _
                        AndAlso mySubject = False _
                        AndAlso myContent = False _
                        AndAlso myPrefixSuffix = False _
                        AndAlso myAdmin = False _
                        AndAlso myProgramPageName = False _
                        AndAlso myOperationLevel = False _
                        AndAlso myAuthServerDetail = False _
                        AndAlso myAuthDataSearch = False _
                        AndAlso myPrintEasyAuth = False Then
                        Return False
                    End If
                    Return True
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Has the same sixteen flag names as CError, but its own backing fields, so the two sets
        ''' can differ for the same area. Its combined answer is IsExistsEditedData.
        ''' </summary>
        Public Class CEdited
            ''' <summary>
            ''' Like CError's, myAdmin has no initializer and starts False by default.
            ''' </summary>
            Private myAdmin As Boolean
            Private myAuth As Boolean = False
            Private myAuthServer As Boolean = False
            Private myTrack As Boolean = False
            Private myUser As Boolean = False
            Private myAbbr As Boolean = False
            Private myGroup As Boolean = False
            Private myProgram As Boolean = False
            Private mySubject As Boolean = False
            Private myContent As Boolean = False
            Private myPrefixSuffix As Boolean = False
            Private myProgramPageName As Boolean = False
            Private myOperationLevel As Boolean = False
            Private myAuthServerDetail As Boolean = False
            Private myAuthDataSearch As Boolean = False
            Private myPrintEasyAuth As Boolean = False

            ''' <summary>
            ''' On Authentication tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Auth() As Boolean
                Get
                    ' Reading has no side effects. IsExistsEditedData reads the field directly,
                    ' not this getter.
                    Return myAuth
                End Get
                Set(ByVal value As Boolean)
                    ' Setting True here is enough to make IsExistsEditedData return True, whatever
                    ' the other fifteen flags hold.
                    myAuth = value
                End Set
            End Property

            ''' <summary>
            ''' On Authentication Server tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property AuthServer() As Boolean
                Get
                    Return myAuthServer
                End Get
                Set(ByVal value As Boolean)
                    myAuthServer = value
                End Set
            End Property

            ''' <summary>
            ''' On Account tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Track() As Boolean
                Get
                    Return myTrack
                End Get
                Set(ByVal value As Boolean)
                    myTrack = value
                End Set
            End Property

            ''' <summary>
            ''' On User tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property User() As Boolean
                Get
                    Return myUser
                End Get
                Set(ByVal value As Boolean)
                    myUser = value
                End Set
            End Property

            ''' <summary>
            ''' On Abbreviated tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Abbr() As Boolean
                Get
                    Return myAbbr
                End Get
                Set(ByVal value As Boolean)
                    myAbbr = value
                End Set
            End Property

            ''' <summary>
            ''' On Group tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Group() As Boolean
                Get
                    Return myGroup
                End Get
                Set(ByVal value As Boolean)
                    myGroup = value
                End Set
            End Property

            ''' <summary>
            ''' On Program tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Program() As Boolean
                Get
                    Return myProgram
                End Get
                Set(ByVal value As Boolean)
                    myProgram = value
                End Set
            End Property

            ''' <summary>
            ''' On Subject tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Subject() As Boolean
                Get
                    Return mySubject
                End Get
                Set(ByVal value As Boolean)
                    mySubject = value
                End Set
            End Property

            ''' <summary>
            ''' On Content tab, Is exist error or not
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Content() As Boolean
                Get
                    Return myContent
                End Get
                Set(ByVal value As Boolean)
                    myContent = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over this class's own myPrefixSuffix. It is unrelated to
            ''' Errors.PrefixSuffix.
            ''' </summary>
            Public Property PrefixSuffix() As Boolean
                Get
                    Return myPrefixSuffix
                End Get
                Set(ByVal value As Boolean)
                    myPrefixSuffix = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over myAdmin, with no side effects beyond its contribution to
            ''' IsExistsEditedData.
            ''' </summary>
            Public Property Admin() As Boolean
                Get
                    Return myAdmin
                End Get
                Set(ByVal value As Boolean)
                    myAdmin = value
                End Set
            End Property
            ''' <summary>
            ''' A plain flag over myProgramPageName. It is independent of Program.
            ''' </summary>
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
            ''' A plain flag over myAuthServerDetail. It is separate from AuthServer, and both are
            ''' checked by the aggregate.
            ''' </summary>
            Public Property AuthServerDetail() As Boolean
                Get
                    Return myAuthServerDetail
                End Get
                Set(ByVal value As Boolean)
                    myAuthServerDetail = value
                End Set
            End Property

            ''' <summary>
            ''' A plain flag over myAuthDataSearch, with no side effects beyond its contribution to
            ''' IsExistsEditedData.
            ''' </summary>
            Public Property AuthDataSearch() As Boolean
                Get
                    Return myAuthDataSearch
                End Get
                Set(ByVal value As Boolean)
                    myAuthDataSearch = value
                End Set
            End Property


            ''' <summary>
            ''' A plain flag over myPrintEasyAuth. It is the last flag IsExistsEditedData checks.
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
            ''' Returns False only when all sixteen flags of this set are False. For example,
            ''' setting only Edited.Group to True makes this return True, while
            ''' Errors.IsExistsErrorData is unaffected. A new flag must also be added to this
            ''' condition to count.
            ''' </summary>
            Public ReadOnly Property IsExistsEditedData() As Boolean
                Get
                    ' The condition lists the same sixteen fields, in the same order, as
                    ' IsExistsErrorData. AndAlso stops at the first True one.
                    If myAuth = False _
                       AndAlso myAuthServer = False _
                       AndAlso myTrack = False _
                       AndAlso myUser = False _
                       AndAlso myAbbr = False _
                       AndAlso myGroup = False _
                       AndAlso myProgram = False _
                       AndAlso mySubject = False _
                       AndAlso myContent = False _
                       AndAlso myPrefixSuffix = False _
                       AndAlso myAdmin = False _
                       AndAlso myProgramPageName = False _
                       AndAlso myOperationLevel = False _
                       AndAlso myAuthServerDetail = False _
                       AndAlso myAuthDataSearch = False _
                       AndAlso myPrintEasyAuth = False Then
                        Return False
                    End If
                    Return True
                End Get
            End Property

        End Class

    End Class

End Namespace
