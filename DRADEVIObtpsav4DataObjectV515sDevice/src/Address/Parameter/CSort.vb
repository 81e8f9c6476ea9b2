' Keeps two text values, Enable and Type, for XML serialization, with a Copy that builds a new
' instance holding the same strings and an Equals that compares both. Both start as "", and no
' conversion or validation is applied, so any text a caller or the serializer supplies is stored
' as is.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CSort

#Region "private member"
        Private myEnable As String = ""
        Private myType As String = ""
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

        ''' <summary>
        ''' Typeプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

#End Region 'functions of property

#Region "conts"
#End Region 'conts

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
        Public Function Copy() As CSort
            ' Because strings are immutable, sharing the references leaves the copy unaffected by
            ' later assignments to this instance.
            Dim mySort As New CSort()
            With mySort
                .Enable = Enable
                .Type = Type
            End With
            Return mySort
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSort) As Boolean
            ' Enable is checked before Type, and the first mismatch returns False. The comparison
            ' is ordinal, so "True" and "true" differ, and a Nothing argument or a Nothing Enable
            ' throws NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Type.Equals(.Type) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region 'functions of method
    End Class 'Sort

End Namespace
