' Holds one text value, Enable, for XML serialization, with Copy and Equals over that single
' field. It starts as "" and is stored without conversion.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CUserTrackName
#Region "private member"
        Private myEnable As String = ""
#End Region 'private member
#Region "functions of property"
        ''' <summary>
        ''' Enableプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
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
        Public Function Copy() As CUserTrackName
            ' A new instance already has Enable "", so only this one assignment is needed to match
            ' this object.
            Dim myUserTrackName As New CUserTrackName()
            With myUserTrackName
                .Enable = Enable
            End With
            Return myUserTrackName
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserTrackName) As Boolean
            With objInfo
                ' Uses an ordinal, case-sensitive comparison, so "True" and "true" are unequal
                ' here. A Nothing argument or a Nothing Enable throws NullReferenceException.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region 'functions of method

    End Class 'UserTrackName

End Namespace
