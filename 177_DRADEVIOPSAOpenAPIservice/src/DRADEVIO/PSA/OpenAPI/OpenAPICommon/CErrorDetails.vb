' Turns an error-detail name, given as a string, into the matching OpenAPIErrorDetails value. The
' shared constructor fills tblErrors once, keying each entry by a member's name and storing the
' boxed enum value. After that, GetErrorCode only reads the table. Nothing, an empty string, or
' any name without a key all come back as Unknown rather than as an exception or Nothing. Adding
' an error therefore takes both an enum member and a matching .Add line.
Imports DRADEVIO.PSA.OpenAPI.service
Namespace Global.DRADEVIO.PSA.OpenAPI.OpenAPICommon
    Public Class CErrorDetails
        ''' <summary>
        ''' Every member has an explicit Integer value, running from 0 through 93 without gaps, so
        ''' reordering lines changes no value; a new member needs an unused number. Unknown (92) and
        ''' NoError (93) sit at the end, and neither has a key in tblErrors.
        ''' </summary>
        Public Enum OpenAPIErrorDetails As Integer
            'General
            GeneralUnkownRequest = 0
            GeneralNotSupportedRequest = 1
            GeneralTagMissing = 2
            GeneralParserError = 3
            GeneralNameSpaceMissing = 4
            GeneralNamseSpaceOver = 5
            GeneralNameSpaceStringOver = 6
            GeneralIllegalNameSpace = 7
            GeneralIllegalEncoding = 8
            GeneralIllegalTag = 9
            GeneralIllegalVaule = 10
            GeneralPrefixStirngOver = 11
            GeneralXmlError = 12
            GeneralNotSupportedVaule = 13
            GeneralReceiveMemoryOver = 14
            GeneralSendMemoryOver = 15
            GeneralReceiveMemoryBusy = 16
            GeneralSendMemoryBusy = 17
            GeneralAllocateBufferFull = 18
            GeneralDuringServiceMode = 19
            GeneralDuringAdminMode = 20
            GeneralDuringUserChoice = 21
            GeneralDuringFatal = 22
            GeneralDuringError = 23
            GeneralDuringBusy = 24
            GeneralOutOfTiming = 25
            GeneralDuringUserLogin = 26
            GeneralAttachedFileMissing = 27
            GeneralPasswordMismatch = 28
            GeneralPasswordMissing = 29
            GeneralArrayOver = 30
            GeneralRangeOver = 31
            GeneralRangeIllegal = 32
            GeneralArrayIllegal = 33
            GeneralOutOfAuthority = 34

            ''' <summary>
            ''' Codes 35 to 46 hold the JobOperation and OpenApi names. The blank lines in this enum
            ''' only group names and have no effect on values.
            ''' </summary>
            JobOperationNotFoundJobID = 35
            JobOperationJobIDMissing = 36
            JobOperationCanNotCreateJob = 37
            JobOperationJobOver = 38
            JobOperationCanNotOperateJob = 39
            OpenApiVersionMissmatch = 40
            OpenApiNoApplicaitonID = 41
            OpenApiPasswordMismatch = 42
            OpenApiIllegalManagementID = 43
            OpenApiIllegalApplicationID = 44
            OpenApiConnectionTypeOver = 45
            OpenApiNotPermitedRequest = 46

            ''' <summary>
            ''' Codes 47 to 77 hold the Box, Auth, JobInfo, DeviceInfo and DeviceSetting names.
            ''' AuthAlreadyEixst (59) and AuthAlreadyExist (71) are separate members with separate
            ''' keys, so each string finds its own value.
            ''' </summary>
            BoxNotFoundBox = 47
            BoxIllegalOwner = 48
            BoxIllegalPassword = 49
            BoxOverBoxLimitByDevice = 50
            BoxOverBoxLimitByUser = 51
            BoxNotAllowedOperation = 52
            BoxNotFoundBoxJob = 53
            BoxNotAllowndJobOperation = 54
            BoxAlreadyExist = 55
            BoxChangingBoxMode = 56
            AuthNotAllowdAuthSetting = 57
            AuthIllegalAcount = 58
            AuthAlreadyEixst = 59
            AuthIllegalPassword = 60
            AuthLackOfCharacter = 61
            AuthOverAuthLimit = 62
            AuthIllegalUserNo = 63
            AuthIllegalParameter = 64
            AuthServerSettingError = 65
            AuthDnsServerError = 66
            AuthServerNotFound = 67
            AuthServerAuthFailure = 68
            AuthServerBusy = 69
            AuthServerError = 70
            AuthAlreadyExist = 71
            JobInfoNotSupportedItem = 72
            JobInfoIllegalValue = 73
            DeviceInfoIllegalVaule = 74
            DeviceSettingNotSupportedItem = 75
            DeviceSettingIllegalVaule = 76
            DeviceSerrtingOutOfAuth = 77

            ''' <summary>
            ''' FileOperation names take codes 78 to 85.
            ''' </summary>
            FileOperationOutOfFileType = 78
            FileOperationOverFileCapacityLimit = 79
            FileOperationDifferentFileName = 80
            FileOperationDifferentBoundary = 81
            FileOperationNotFound = 82
            FileOperationHddOver = 83
            FileOperationOverLimitFile = 84
            FileOperationNotInstalledHdd = 85

            ''' <summary>
            ''' ImageOperation names take codes 86 to 91, ending just before Unknown.
            ''' </summary>
            ImageOperationIllegalJobID = 86
            ImageOperationNotFoundJobID = 87
            ImageOperationIllegalValue = 88
            ImageOperationIllegalSequence = 89
            ImageOperationIllegalFile = 90
            ImageOperationOutOfTiming = 91

            ''' <summary>
            ''' Unknown is the only value GetErrorCode returns for unmatched input. It never returns
            ''' NoError, because no table entry holds it and every fallback is Unknown.
            ''' </summary>
            Unknown = 92
            NoError = 93
        End Enum

        ''' <summary>
        ''' Maps each member name to its boxed enum value. A Hashtable with the default comparer
        ''' matches string keys case-sensitively and ordinally, so "generalxmlerror" would not find
        ''' GeneralXmlError. The table is written only in the shared constructor; every access after
        ''' that is a read.
        ''' </summary>
        Private Shared tblErrors As System.Collections.Hashtable
        ''' <summary>
        ''' Runs once, before the first access to any shared member of CErrorDetails, so
        ''' GetErrorCode always sees a filled table. Hashtable.Add throws on a repeated key. An
        ''' exception here would surface as a TypeInitializationException on every later use of the
        ''' class, so each name must be added only once.
        ''' </summary>
        Shared Sub New()
            tblErrors = New System.Collections.Hashtable()
            With tblErrors
                ' Keys are the member names spelled exactly as declared, so a caller's string must
                ' match that spelling letter for letter.
                .Add("GeneralUnkownRequest", OpenAPIErrorDetails.GeneralUnkownRequest)
                .Add("GeneralNotSupportedRequest", OpenAPIErrorDetails.GeneralNotSupportedRequest)
                .Add("GeneralTagMissing", OpenAPIErrorDetails.GeneralTagMissing)
                .Add("GeneralParserError", OpenAPIErrorDetails.GeneralParserError)
                .Add("GeneralNameSpaceMissing", OpenAPIErrorDetails.GeneralNameSpaceMissing)
                .Add("GeneralNamseSpaceOver", OpenAPIErrorDetails.GeneralNamseSpaceOver)
                .Add("GeneralNameSpaceStringOver", OpenAPIErrorDetails.GeneralNameSpaceStringOver)
                .Add("GeneralIllegalNameSpace", OpenAPIErrorDetails.GeneralIllegalNameSpace)
                .Add("GeneralIllegalEncoding", OpenAPIErrorDetails.GeneralIllegalEncoding)
                .Add("GeneralIllegalTag", OpenAPIErrorDetails.GeneralIllegalTag)
                .Add("GeneralIllegalVaule", OpenAPIErrorDetails.GeneralIllegalVaule)
                .Add("GeneralPrefixStirngOver", OpenAPIErrorDetails.GeneralPrefixStirngOver)
                .Add("GeneralXmlError", OpenAPIErrorDetails.GeneralXmlError)
                .Add("GeneralNotSupportedVaule", OpenAPIErrorDetails.GeneralNotSupportedVaule)
                .Add("GeneralReceiveMemoryOver", OpenAPIErrorDetails.GeneralReceiveMemoryOver)
                .Add("GeneralSendMemoryOver", OpenAPIErrorDetails.GeneralSendMemoryOver)
                .Add("GeneralReceiveMemoryBusy", OpenAPIErrorDetails.GeneralReceiveMemoryBusy)
                .Add("GeneralSendMemoryBusy", OpenAPIErrorDetails.GeneralSendMemoryBusy)
                .Add("GeneralAllocateBufferFull", OpenAPIErrorDetails.GeneralAllocateBufferFull)
                .Add("GeneralDuringServiceMode", OpenAPIErrorDetails.GeneralDuringServiceMode)
                .Add("GeneralDuringAdminMode", OpenAPIErrorDetails.GeneralDuringAdminMode)
                .Add("GeneralDuringUserChoice", OpenAPIErrorDetails.GeneralDuringUserChoice)
                .Add("GeneralDuringFatal", OpenAPIErrorDetails.GeneralDuringFatal)
                .Add("GeneralDuringError", OpenAPIErrorDetails.GeneralDuringError)
                .Add("GeneralDuringBusy", OpenAPIErrorDetails.GeneralDuringBusy)
                .Add("GeneralOutOfTiming", OpenAPIErrorDetails.GeneralOutOfTiming)
                ' GeneralDuringUserLogin (26) is not added between these two lines, so looking up
                ' that name returns Unknown.
                .Add("GeneralAttachedFileMissing", OpenAPIErrorDetails.GeneralAttachedFileMissing)
                .Add("GeneralPasswordMismatch", OpenAPIErrorDetails.GeneralPasswordMismatch)
                .Add("GeneralPasswordMissing", OpenAPIErrorDetails.GeneralPasswordMissing)
                .Add("GeneralArrayOver", OpenAPIErrorDetails.GeneralArrayOver)
                .Add("GeneralRangeOver", OpenAPIErrorDetails.GeneralRangeOver)
                .Add("GeneralRangeIllegal", OpenAPIErrorDetails.GeneralRangeIllegal)
                .Add("GeneralArrayIllegal", OpenAPIErrorDetails.GeneralArrayIllegal)
                .Add("GeneralOutOfAuthority", OpenAPIErrorDetails.GeneralOutOfAuthority)
                .Add("JobOperationNotFoundJobID", OpenAPIErrorDetails.JobOperationNotFoundJobID)
                .Add("JobOperationJobIDMissing", OpenAPIErrorDetails.JobOperationJobIDMissing)
                .Add("JobOperationCanNotCreateJob", OpenAPIErrorDetails.JobOperationCanNotCreateJob)
                .Add("JobOperationJobOver", OpenAPIErrorDetails.JobOperationJobOver)
                .Add("JobOperationCanNotOperateJob", OpenAPIErrorDetails.JobOperationCanNotOperateJob)
                .Add("OpenApiVersionMissmatch", OpenAPIErrorDetails.OpenApiVersionMissmatch)
                .Add("OpenApiNoApplicaitonID", OpenAPIErrorDetails.OpenApiNoApplicaitonID)
                .Add("OpenApiPasswordMismatch", OpenAPIErrorDetails.OpenApiPasswordMismatch)
                .Add("OpenApiIllegalManagementID", OpenAPIErrorDetails.OpenApiIllegalManagementID)
                .Add("OpenApiIllegalApplicationID", OpenAPIErrorDetails.OpenApiIllegalApplicationID)
                .Add("OpenApiConnectionTypeOver", OpenAPIErrorDetails.OpenApiConnectionTypeOver)
                .Add("OpenApiNotPermitedRequest", OpenAPIErrorDetails.OpenApiNotPermitedRequest)
                .Add("BoxNotFoundBox", OpenAPIErrorDetails.BoxNotFoundBox)
                .Add("BoxIllegalOwner", OpenAPIErrorDetails.BoxIllegalOwner)
                .Add("BoxIllegalPassword", OpenAPIErrorDetails.BoxIllegalPassword)
                .Add("BoxOverBoxLimitByDevice", OpenAPIErrorDetails.BoxOverBoxLimitByDevice)
                .Add("BoxOverBoxLimitByUser", OpenAPIErrorDetails.BoxOverBoxLimitByUser)
                .Add("BoxNotAllowedOperation", OpenAPIErrorDetails.BoxNotAllowedOperation)
                .Add("BoxNotFoundBoxJob", OpenAPIErrorDetails.BoxNotFoundBoxJob)
                .Add("BoxNotAllowndJobOperation", OpenAPIErrorDetails.BoxNotAllowndJobOperation)
                .Add("BoxAlreadyExist", OpenAPIErrorDetails.BoxAlreadyExist)
                ' BoxChangingBoxMode (56) has no entry after BoxAlreadyExist, so that name also
                ' resolves to Unknown.
                .Add("AuthNotAllowdAuthSetting", OpenAPIErrorDetails.AuthNotAllowdAuthSetting)
                .Add("AuthIllegalAcount", OpenAPIErrorDetails.AuthIllegalAcount)
                .Add("AuthAlreadyEixst", OpenAPIErrorDetails.AuthAlreadyEixst)
                .Add("AuthIllegalPassword", OpenAPIErrorDetails.AuthIllegalPassword)
                .Add("AuthLackOfCharacter", OpenAPIErrorDetails.AuthLackOfCharacter)
                .Add("AuthOverAuthLimit", OpenAPIErrorDetails.AuthOverAuthLimit)
                .Add("AuthIllegalUserNo", OpenAPIErrorDetails.AuthIllegalUserNo)
                .Add("AuthIllegalParameter", OpenAPIErrorDetails.AuthIllegalParameter)
                .Add("AuthServerSettingError", OpenAPIErrorDetails.AuthServerSettingError)
                .Add("AuthDnsServerError", OpenAPIErrorDetails.AuthDnsServerError)
                .Add("AuthServerNotFound", OpenAPIErrorDetails.AuthServerNotFound)
                .Add("AuthServerAuthFailure", OpenAPIErrorDetails.AuthServerAuthFailure)
                .Add("AuthServerBusy", OpenAPIErrorDetails.AuthServerBusy)
                .Add("AuthServerError", OpenAPIErrorDetails.AuthServerError)
                .Add("AuthAlreadyExist", OpenAPIErrorDetails.AuthAlreadyExist)
                .Add("JobInfoNotSupportedItem", OpenAPIErrorDetails.JobInfoNotSupportedItem)
                .Add("JobInfoIllegalValue", OpenAPIErrorDetails.JobInfoIllegalValue)
                .Add("DeviceInfoIllegalVaule", OpenAPIErrorDetails.DeviceInfoIllegalVaule)
                .Add("DeviceSettingNotSupportedItem", OpenAPIErrorDetails.DeviceSettingNotSupportedItem)
                .Add("DeviceSettingIllegalVaule", OpenAPIErrorDetails.DeviceSettingIllegalVaule)
                .Add("DeviceSerrtingOutOfAuth", OpenAPIErrorDetails.DeviceSerrtingOutOfAuth)
                .Add("FileOperationOutOfFileType", OpenAPIErrorDetails.FileOperationOutOfFileType)
                .Add("FileOperationOverFileCapacityLimit", OpenAPIErrorDetails.FileOperationOverFileCapacityLimit)
                .Add("FileOperationDifferentFileName", OpenAPIErrorDetails.FileOperationDifferentFileName)
                .Add("FileOperationDifferentBoundary", OpenAPIErrorDetails.FileOperationDifferentBoundary)
                .Add("FileOperationNotFound", OpenAPIErrorDetails.FileOperationNotFound)
                .Add("FileOperationHddOver", OpenAPIErrorDetails.FileOperationHddOver)
                .Add("FileOperationOverLimitFile", OpenAPIErrorDetails.FileOperationOverLimitFile)
                .Add("FileOperationNotInstalledHdd", OpenAPIErrorDetails.FileOperationNotInstalledHdd)
                .Add("ImageOperationIllegalJobID", OpenAPIErrorDetails.ImageOperationIllegalJobID)
                .Add("ImageOperationNotFoundJobID", OpenAPIErrorDetails.ImageOperationNotFoundJobID)
                .Add("ImageOperationIllegalValue", OpenAPIErrorDetails.ImageOperationIllegalValue)
                .Add("ImageOperationIllegalSequence", OpenAPIErrorDetails.ImageOperationIllegalSequence)
                .Add("ImageOperationIllegalFile", OpenAPIErrorDetails.ImageOperationIllegalFile)
                .Add("ImageOperationOutOfTiming", OpenAPIErrorDetails.ImageOperationOutOfTiming)
            End With
        End Sub

        ''' <summary>
        ''' Resolves a name in three steps: reject Nothing or empty input, look up the key, then
        ''' convert the stored value. Anything that fails to match ends at the final Return. For
        ''' example, "FileOperationNotFound" finds boxed 82 and comes back as
        ''' OpenAPIErrorDetails.FileOperationNotFound.
        ''' </summary>
        Public Shared Function GetErrorCode(ByVal sErrorDetails As String) As OpenAPIErrorDetails
            ' This test must come before the lookup, because the Hashtable indexer throws
            ' ArgumentNullException for a Nothing key. OrElse skips the string comparison when the
            ' argument is Nothing, and both Nothing and "" return Unknown without touching the
            ' table.
            If sErrorDetails Is Nothing OrElse sErrorDetails = "" Then
                Return OpenAPIErrorDetails.Unknown
            End If
            ' The indexer returns Nothing for a missing key instead of throwing. That is how an
            ' unmatched name such as "NoSuchError" is detected before any conversion is attempted.
            If Not (tblErrors(sErrorDetails) Is Nothing) Then
                ' The table holds the enum boxed as Object. CInt takes it to its Integer value and
                ' CType turns that back into the enum; for example, boxed GeneralRangeOver gives
                ' 31 and then GeneralRangeOver again.
                Return CType(CInt(tblErrors(sErrorDetails)), OpenAPIErrorDetails)
            End If
            ' Reached for any non-empty name that has no key, including names of members that were
            ' never added, such as "Unknown" and "NoError".
            Return OpenAPIErrorDetails.Unknown
        End Function

    End Class
End Namespace
