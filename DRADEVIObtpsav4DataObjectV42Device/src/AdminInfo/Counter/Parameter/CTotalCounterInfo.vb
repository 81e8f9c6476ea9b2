' Holds one counter as a type string and a count string, offering Copy to duplicate it and Equals
' to compare it with another instance.
Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' 合計　カウント情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

#Region "Constructor"
        Public Sub New()
            ' Equals needs both fields non-Nothing, which these empty-string defaults provide.
            myType = ""
            myCount = ""
        End Sub
#End Region

#Region "Properties"
        Private myType As String
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Private myCount As String
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Copies both strings into a fresh instance. No shared mutable state remains afterwards.
        ''' </summary>
        Public Function Copy() As CTotalCounterInfo
            Dim objInfo As New CTotalCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Compares the two fields ordinally and returns False at the first difference, so " 7"
        ''' against "7" is unequal. The argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
