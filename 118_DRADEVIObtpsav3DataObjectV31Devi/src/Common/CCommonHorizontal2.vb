' A two-field horizontal setting, direction and value as strings, without the Enable field of
' CCommonHorizontal, in the DataObjectV31.Device.Common namespace. Copy copies both strings, and
' Equals matches them ordinally, direction first.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonHorizontal2

#Region "Property"
        ''' <summary>
        ''' get or set Direction element
        ''' </summary>
        Private myDirection As String = ""
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Value element
        ''' </summary>
        Private myValue As String = ""
        ''' <summary>
        ''' Within the setter, the value parameter hides this Value property because VB names ignore
        ''' case, so the assignment stores the incoming text.
        ''' </summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property
#End Region

#Region "Methods"

        Public Function Copy() As CCommonHorizontal2
            Dim ret As CCommonHorizontal2 = New CCommonHorizontal2
            With ret
                .Direction = Direction
                .Value = Value

            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean

            ' Returns True only when both strings match exactly; a Nothing argument throws
            ' NullReferenceException.
            Dim Obj As CCommonHorizontal2 = objInfo

            If Not Me.Direction.Equals(Obj.Direction) Then
                Return False
            End If
            If Not Me.Value.Equals(Obj.Value) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
