' Holds an X and a Y value as strings in an XML-serializable data object, and offers a copy and a
' value comparison over both. Both start as empty strings, so two fresh instances compare equal.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV30B.Device.Common")> _
Public Class CCommonDimension

#Region "Propery"
        ''' <summary>
        ''' get or set X element
        ''' </summary>
        Private myX As String = ""
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Y element
        ''' </summary>
        Private myY As String = ""
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' Builds a fresh instance and assigns X and Y from this one. Strings are immutable, so
        ''' later changes to either object never show in the other.
        ''' </summary>
        Public Function Copy() As CCommonDimension
            Dim ret As CCommonDimension = New CCommonDimension
            With ret
                .X = X
                .Y = Y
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
        Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean

            Dim Obj As CCommonDimension = objInfo

            ' String.Equals here is ordinal and case-sensitive, and the first differing field ends
            ' the check. objInfo must not be Nothing, or reading Obj.X throws
            ' NullReferenceException.
            If Not Me.X.Equals(Obj.X) Then
                Return False
            End If
            If Not Me.Y.Equals(Obj.Y) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
