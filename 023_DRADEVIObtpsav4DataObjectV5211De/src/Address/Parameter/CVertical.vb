Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="Vertical")> Public Class CVertical

#Region "private member"
        ''' <summary>
        ''' Initialising a String with False stores "False", the same text SetDefault writes, and
        ''' IsEnable reads it as False.
        ''' </summary>
        Private myEnable As String = False
        Private myDirection As String = ""
        Private myValue As String = ""
#End Region 'private member

#Region "public const"
        ''' <summary>
        ''' Named values for Direction text. Direction itself starts as "", which is neither.
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"
        Public Const ComComVerticalDirectionBottom As String = "Bottom"
#End Region 'public const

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

        ''' <summary>
        ''' Valueプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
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
        Public Function Copy() As CVertical
            Dim myVertical As New CVertical()
            With myVertical
                .Enable = Enable
                .Direction = Direction
                .Value = Value
            End With
            Return myVertical
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CVertical) As Boolean
            With objInfo

                ' Enable is compared through CBool, so "True" and "true" match. Text CBool rejects
                ' raises InvalidCastException.
                If IsEnable.Equals(.IsEnable) = False Then
                    Return False
                End If

                If Direction.Equals(.Direction) = False Then
                    Return False
                End If

                ' When both values are numeric they are compared as Doubles turned back into text,
                ' so "1.50" equals "1.5" and "01" equals "1". If either side is not numeric, as
                ' with "" against "0", the raw text must match exactly. IsNumeric and CDbl follow
                ' the current culture's number format.
                If IsNumeric(Value) And IsNumeric(.Value) Then
                    If CDbl(Value).ToString.Equals(CDbl(.Value).ToString) = False Then
                        Return False
                    End If
                Else
                    If Value.Equals(.Value) = False Then
                        Return False
                    End If
                End If

            End With
            Return True
        End Function
        Public Sub SetDefault()
            myEnable = False
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>Enableが設定されているか、判断する。</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False" into the String field.
                myEnable = value
            End Set
        End Property
#End Region 'functions of method

    End Class 'Vertical

End Namespace
