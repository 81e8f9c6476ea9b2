' Holds two text settings, Enable and Mode, as an XML-serializable value object in which both
' start as empty strings. Copy, Equals and SetDefault each work over the same two fields. Copy
' builds a fresh instance and assigns the strings, so later changes to the copy's properties do
' not reach the original. Equals compares field by field and stops at the first difference.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' CTx
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV53.Device.Address.Parameter")> _
    Public Class CTxMode

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>Gets or sets</summary>
        ''' <remarks></remarks>
        Private myMode As String = ""
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal value As String)
                myMode = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTxMode
            'copy
            Dim myData As New CTxMode

            With myData
                .Enable = Enable
                .Mode = Mode
            End With

            Return myData

        End Function

        ''' <summary>
        ''' 比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト/param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTxMode) As Boolean

            With objInfo
                ' This is an ordinal, case-sensitive compare, so "On" and "on" count as different.
                ' A Nothing on this side raises an exception, while a Nothing on the other side
                ' just gives False.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Mode.Equals(.Mode) Then
                    Return False
                End If
            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト値をset
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Restores the same empty values that the field initializers give a new instance.
            myEnable = ""
            myMode = ""
        End Sub

    End Class

End Namespace
