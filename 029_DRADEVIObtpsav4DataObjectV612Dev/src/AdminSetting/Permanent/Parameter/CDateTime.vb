Option Strict On

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>DateTime information class</summary>
    Public Class CDateTime

#Region " Member "
        ''' <summary>Date member variable</summary>
        Private myDate As String
        ''' <summary>Time member variable</summary>
        Private myTime As String
        ''' <summary>TimeZone member variable</summary>
        Private myTimeZone As String
#End Region

#Region " Constructors & Destructors "
        ''' <summary>Constructor</summary>
        Public Sub New()
            ' All three fields start empty, so two new instances compare equal.
            myDate = ""
            myTime = ""
            myTimeZone = ""
        End Sub
#End Region

#Region " Property "
        ''' <summary>Gets or sets the DateInfo property</summary>
        Public Property DateInfo() As String
            Get
                Return myDate
            End Get
            Set(ByVal Value As String)
                myDate = Value
            End Set
        End Property
        ''' <summary>Gets or sets the Time property</summary>
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal Value As String)
                myTime = Value
            End Set
        End Property
        ''' <summary>Gets or sets the TimeZone property</summary>
        Public Property TimeZone() As String
            Get
                Return myTimeZone
            End Get
            Set(ByVal Value As String)
                myTimeZone = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>Copies this CDateTime instance</summary>
        ''' <returns>CDateTime instance</returns>
        Public Function Copy() As CDateTime
            ' The three strings are copied into a separate instance.
            Dim objCopy As New CDateTime
            With objCopy
                .DateInfo = DateInfo
                .Time = Time
                .TimeZone = TimeZone
            End With
            Return objCopy
        End Function

        ''' <summary>Determine whether this instance of CDateTime is equal to another</summary>
        ''' <param name="objInfo">Determine what to be compared</param>
        ''' <returns>Boolean value</returns>
        Public Function Equals(ByVal objInfo As CDateTime) As Boolean
            With objInfo
                ' Only the text is compared. The same moment written in a different date or time
                ' format, or with a different time zone string, is not equal.
                If Not DateInfo.Equals(objInfo.DateInfo) Then Return False
                If Not Time.Equals(objInfo.Time) Then Return False
                If Not TimeZone.Equals(objInfo.TimeZone) Then Return False
            End With
            Return True
        End Function
#End Region

	End Class

End Namespace
