' Stores a delete request as two strings, a delete-all value and a delete number, in the
' DataObjectV31.Device.Common namespace. Both stay text, and nothing here parses them. Copy
' duplicates both strings, and Equals demands an exact ordinal match on each.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonDeleteFlg

#Region "Propery"
        ''' <summary>
        ''' get or set DeleteAll element
        ''' </summary>
        Private myDeleteAll As String = ""
        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal value As String)
                myDeleteAll = value
            End Set
        End Property

        ''' <summary>
        ''' get or set DeleteNo element
        ''' </summary>
        Private myDeleteNo As String = ""
        ''' <summary>
        ''' DeleteNo is a string even when it holds a number, so "01" and "1" are different values
        ''' for Equals.
        ''' </summary>
        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal value As String)
                myDeleteNo = value
            End Set
        End Property
#End Region

#Region "Methods"

        Public Function Copy() As CCommonDeleteFlg
            Dim ret As CCommonDeleteFlg = New CCommonDeleteFlg
            With ret
                .DeleteAll = DeleteAll
                .DeleteNo = DeleteNo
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
        Public Overloads Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean

            ' Checks DeleteAll before DeleteNo; a Nothing argument throws NullReferenceException
            ' at the first read.
            Dim Obj As CCommonDeleteFlg = objInfo

            If Not Me.DeleteAll.Equals(Obj.DeleteAll) Then
                Return False
            End If
            If Not Me.DeleteNo.Equals(Obj.DeleteNo) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
