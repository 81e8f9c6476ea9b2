Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' One soft key of the operation panel: the function on the key (Key, one of the
    ''' CApplicationKey names), the application it opens when Key is OpenapiAppliAndIws
    ''' (ApplicationId), and its position (Index), all as text.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSoftKey

        Private myKey As String = ""
        Private myApplicationId As String = ""
        Private myIndex As String = ""

        Public Property Key() As String
            Get
                Return Me.myKey
            End Get
            Set(ByVal value As String)
                Me.myKey = value
            End Set
        End Property

        Public Property ApplicationId() As String
            Get
                Return Me.myApplicationId
            End Get
            Set(ByVal value As String)
                Me.myApplicationId = value
            End Set
        End Property

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Sub New()
        End Sub

        Public Function Copy() As CSoftKey
            Dim objNewInstance As New CSoftKey
            With objNewInstance
                .Key = Me.Key
                .ApplicationId = Me.ApplicationId
                .Index = Me.Index
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Exact, case-sensitive text compare of the three fields. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSoftKey) As Boolean
            With objInfo
                If Not Me.Key.Equals(.Key) Then Return False
                If Not Me.ApplicationId.Equals(.ApplicationId) Then Return False
                If Not Me.Index.Equals(.Index) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
