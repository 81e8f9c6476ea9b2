' Holds one reference to a licence group as three strings: group number, group name and possible
' level. The constructor fills non-Nothing defaults, Copy duplicates each field, and Equals
' compares them one by one. CReferLicenceGroupList stores these records and looks them up by
' ReferGroupNo.
Namespace AdminSetting.Permanent.Parameter

    Public Class CReferLicenceGroup

#Region " Members "

        Private myReferGroupNo As String
        Private myReferGroupName As String
        Private myReferPossibleLevel As String

#End Region

#Region " Constructor "

        Public Sub New()
            myReferGroupNo = ""
            myReferGroupName = ""
            ' The level defaults to the text "0", while number and name default to empty. All
            ' three start non-Nothing because Copy and Equals dereference them.
            myReferPossibleLevel = "0"
        End Sub

#End Region

#Region " Properties "

        Public Property ReferGroupNo() As String
            Get
                Return Me.myReferGroupNo
            End Get
            Set(ByVal Value As String)
                Me.myReferGroupNo = Value
            End Set
        End Property

        Public Property ReferGroupName() As String
            Get
                Return Me.myReferGroupName
            End Get
            Set(ByVal Value As String)
                Me.myReferGroupName = Value
            End Set
        End Property

        Public Property ReferPossibleLevel() As String
            Get
                Return Me.myReferPossibleLevel
            End Get
            Set(ByVal Value As String)
                Me.myReferPossibleLevel = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        ''' <summary>
        ''' Strings are immutable, so copying the three references gives a copy that changes
        ''' independently of this one.
        ''' </summary>
        Public Function Copy() As CReferLicenceGroup
            Dim objCopy As New CReferLicenceGroup

            With objCopy
                .ReferGroupNo = Me.ReferGroupNo
                .ReferGroupName = Me.ReferGroupName
                .ReferPossibleLevel = Me.ReferPossibleLevel
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Compares number, then name, then level, with ordinal case-sensitive Equals, and stops at
        ''' the first difference. For example, "01" and "1" as group numbers are unequal. objInfo
        ''' and this side's fields must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReferLicenceGroup) As Boolean

            With objInfo
                If Not ReferGroupNo.Equals(.ReferGroupNo) Then Return False
                If Not ReferGroupName.Equals(.ReferGroupName) Then Return False
                If Not ReferPossibleLevel.Equals(.ReferPossibleLevel) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

End Namespace
