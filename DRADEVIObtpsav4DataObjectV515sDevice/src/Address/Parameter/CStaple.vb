' Stores three free-text values, Enable, Type and Direction, as an XML-serializable record with a
' value Copy and a field-wise Equals. Each field starts as "", and the properties pass values
' straight through, so whatever text is stored is what Copy duplicates and Equals compares. There
' is no SetDefault here, so resetting means assigning "" through the properties or creating a new
' instance.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CStaple

#Region "private member"
        ''' <summary>
        ''' Defaults of "" make a new instance equal to any other new one.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myDirection As String = ""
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

        ''' <summary>
        ''' Directionプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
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
        Public Function Copy() As CStaple
            ' The new object gets the same string references, which is enough because strings
            ' can't be changed in place.
            Dim myStaple As New CStaple()
            With myStaple
                .Enable = Enable
                .Type = Type
                .Direction = Direction
            End With
            Return myStaple
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CStaple) As Boolean
            ' Fields are compared in the order Enable, Type, Direction with ordinal,
            ' case-sensitive String.Equals, stopping at the first difference. For example, Type
            ' "1" against "01" returns False even if Direction matches. Passing Nothing throws
            ' NullReferenceException.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Type.Equals(.Type) = False Then
                    Return False
                End If

                If Direction.Equals(.Direction) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region 'functions of method
    End Class 'Staple

End Namespace
