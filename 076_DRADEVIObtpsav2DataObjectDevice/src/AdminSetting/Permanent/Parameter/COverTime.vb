' Holds an over-time setting made of an Enable flag, a Password and a PasswordEnable flag, all
' stored as strings. IsEnable and IsPasswordEnable give Boolean views over the two flags. Copy
' duplicates all three strings. Equals compares them literally, so flag values are matched by
' their text and not by their Boolean meaning.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COverTime

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myEnable As String
        ''' <summary>
        ''' The password is stored, copied and compared as plain text like the other fields. It
        ''' starts as an empty string.
        ''' </summary>
        Private myPassword As String
        ''' <summary>
        ''' This is a "True"/"False" text flag read through IsPasswordEnable. It is kept separate
        ''' from Enable, and the two are never cross-checked in this class.
        ''' </summary>
        Private myPasswordEnable As String


#Region "Public Property"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access Password
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access PasswordEnable
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property


        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myEnable = "False"
            myPassword = ""
            ' The Boolean False is converted to the text "False" in this String field, which
            ' matches the "False" literal used for myEnable. As a result, both Boolean views read
            ' False on a new object.
            myPasswordEnable = False

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied OverTime object</returns>
        Public Function Copy() As COverTime

            Dim objResult As New COverTime()
            With objResult
                .Enable = Enable
                .Password = Password
                ' All three members are immutable strings, so plain assignment produces an
                ' independent copy.
                .PasswordEnable = PasswordEnable
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As COverTime) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If Password.Equals(.Password) = False Then Return False
                ' This compares the text, so PasswordEnable values of "False" and "false" are
                ' reported as different even though IsPasswordEnable reads False for both.
                If PasswordEnable.Equals(.PasswordEnable) = False Then Return False
                Return True
            End With

        End Function
#End Region
        ''' <summary>
        ''' XmlIgnore keeps this out of the XML, so only Enable is written. CBool throws an
        ''' InvalidCastException if Enable holds non-Boolean, non-numeric text such as "". The
        ''' setter always writes "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' This works the same way as IsEnable but over myPasswordEnable. For example, setting it
        ''' to True stores "True", which then compares equal to any other object whose
        ''' PasswordEnable text is "True".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = CStr(value)
            End Set
        End Property

    End Class
End Namespace
