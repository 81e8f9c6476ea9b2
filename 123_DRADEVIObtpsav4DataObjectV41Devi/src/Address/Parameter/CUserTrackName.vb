' Holds one string setting, Enable, as an XML-serializable value under the type name
' UserTrackName, with Copy making an independent instance and Equals comparing the text.
Option Explicit On

Namespace Address.Parameter
    '
    ' UserTrackNameオブジェクト
    '
    <System.Xml.Serialization.XmlType(TypeName:="UserTrackName")> _
    Public Class CUserTrackName
        Private myEnable As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Starts Enable as an empty string so Equals can call String.Equals on it without a null
        ''' check on this side.
        ''' </summary>
        Public Sub New()
            myEnable = ""
        End Sub

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CUserTrackName
            ' Made by the constructor and then given this Enable text; .NET strings are immutable,
            ' so the two objects cannot affect each other through it.
            Dim objInfo As New CUserTrackName

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserTrackName) As Boolean
            ' Ordinal, case-sensitive comparison, so "On" and "on" differ. objInfo and both Enable
            ' values must be non-Nothing. Declared Overloads, so a call through an Object
            ' reference uses the inherited Object.Equals instead.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
