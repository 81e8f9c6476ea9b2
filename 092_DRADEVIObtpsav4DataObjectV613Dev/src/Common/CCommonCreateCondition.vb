' Stores two text options, AutoInfo and OverWrite, with Copy and Equals working field by field.
Namespace Common
    Public Class CCommonCreateCondition

        ''' <summary>
        ''' Backs the AutoInfo property. XmlSerializer names the element after the property, not
        ''' after this field.
        ''' </summary>
        Private myAuto As String = ""
        Public Property AutoInfo() As String
            Set(ByVal Value As String)
                myAuto = Value
            End Set
            Get
                Return myAuto
            End Get
        End Property

        Private myOverWrite As String = ""
        Public Property OverWrite() As String
            Set(ByVal Value As String)
                myOverWrite = Value
            End Set
            Get
                Return myOverWrite
            End Get
        End Property

        ''' <summary>
        ''' A new instance gets both immutable strings, so it can be changed separately.
        ''' </summary>
        Public Function Copy() As CCommonCreateCondition
            Dim cpyCCommonCreateCondition As CCommonCreateCondition = New CCommonCreateCondition
            cpyCCommonCreateCondition.AutoInfo = Me.AutoInfo
            cpyCCommonCreateCondition.OverWrite = Me.OverWrite

            Copy = cpyCCommonCreateCondition

        End Function
        ''' <summary>
        ''' Ordinal check of AutoInfo and then OverWrite. A difference in case alone, such as "ON"
        ''' against "On", returns False, and a Nothing argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
            With objInfo
                If Not Me.AutoInfo.Equals(.AutoInfo) Then
                    Return False
                End If
                If Not Me.OverWrite.Equals(.OverWrite) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
