' Holds an hour and a minute as text, both defaulting to "0", with Copy, an Equals overload and
' SetDefault all working on those two strings.
Namespace Address.Parameter
    ''' <summary>
    '''   該当なし
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CTimeAccessValue

        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myHour As String = "0"

        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property [Hour]() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property
        ''' <summary>
        '''    該当なし
        ''' </summary>
        Private myMinute As String = "0"
        ''' <summary>
        ''' 該当なし
        ''' </summary>
        Public Property [Minute]() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property

        ''' <summary>
        '''   オブジェクトのコピー
        ''' </summary>
        ''' <returns>コピーされた本オブジェクトの複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTimeAccessValue
            ' Both values are immutable strings, so the copy stays independent of this instance.
            Dim ObjCopy As New CTimeAccessValue

            With ObjCopy
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With

            Return ObjCopy
        End Function

        ''' <summary>
        '''   同一性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>true 
        '''          ：和比較する両方同一　
        '''          false
        '''          ：和比較する両方同一をないです</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTimeAccessValue) As Boolean
            With objInfo
                ' Comparison is ordinal text, not numeric. Hour "0" against Hour "00" makes Equals
                ' return False even though both read as zero, and a Nothing argument or property
                ' cannot be compared.
                If Not Me.Hour.Equals(.Hour) Then
                    Return False
                End If
                If Not Me.Minute.Equals(.Minute) Then
                    Return False
                End If

                Return True

            End With
        End Function

        Public Sub SetDefault()
            ' Restores the same "0" values the field initializers give, so after this call Equals
            ' against a new CTimeAccessValue returns True.
            myHour = "0"
            myMinute = "0"
        End Sub

    End Class
End Namespace
