' Holds two text values named Hour and Minute, both starting at "0", with Copy, Equals and a
' SetDefault that restores "0". No parsing or checking is done, so text such as "25" or "abc" is
' stored and compared as given.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CTimeAccessValue

#Region "private member"
        ''' <summary>
        ''' Defaults are "0" rather than "", and SetDefault writes the same values, so a reset
        ''' instance equals a new one.
        ''' </summary>
        Private myHour As String = "0"
        Private myMinute As String = "0"
#End Region 'private member

#Region "functions of property"
        ''' <summary>
        ''' Hourプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property

        ''' <summary>
        ''' Minuteプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property

#End Region 'functions of property

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTimeAccessValue
            ' Copying the string references is enough because strings are immutable.
            Dim myTimeAccessValue As New CTimeAccessValue()
            With myTimeAccessValue
                .Hour = Hour
                .Minute = Minute
            End With
            Return myTimeAccessValue
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTimeAccessValue) As Boolean
            ' A Nothing argument throws NullReferenceException at .Hour.
            With objInfo
                ' The comparison is on the text, not the number: Hour "7" against "07" returns
                ' False. Hour is checked before Minute.
                If Hour.Equals(.Hour) = False Then
                    Return False
                End If

                If Minute.Equals(.Minute) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
        Public Sub SetDefault()
            myHour = "0"
            myMinute = "0"
        End Sub
#End Region 'functions of method

    End Class 'TimeAccessValue

End Namespace
