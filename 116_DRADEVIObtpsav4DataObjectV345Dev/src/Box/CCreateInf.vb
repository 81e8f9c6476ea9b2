' Records who created a box and when, as a user name, a creator name and a time object from the
' common namespace, with copy and ordered equality. UserName is the value the user box list's
' owner search matches, so changing what is stored here changes what that search finds.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace Box

    ''' <summary>CreateInf下定義</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Box")> _
    Public Class CCreateInf

        Private myUserName As String
        Private myCreatorName As String
        Private myTime As CCommonTime


        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal value As String)
                myCreatorName = value
            End Set
        End Property
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal value As CCommonTime)
                myTime = value
            End Set
        End Property

        ''' <summary>
        ''' Both names start empty and a fresh time object is made, so Copy can call Time.Copy and
        ''' Equals can call the string comparisons without null checks.
        ''' </summary>
        Public Sub New()
            myUserName = ""
            myCreatorName = ""
            myTime = New CCommonTime

        End Sub

        ''' <summary>オブジェクト複製</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CCreateInf

            Dim temp As CCreateInf = New CCreateInf

            With temp

                .UserName = UserName
                .CreatorName = CreatorName
                ' The time object is replaced by its own Copy, so the new record does not share it
                ' with this one.
                .Time = Time.Copy

            End With

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCreateInf) As Boolean

            ' The names are compared before Time, ordinally and case-sensitively, and the first
            ' mismatch returns False. A Nothing argument raises NullReferenceException.
            With objInfo

                If Not UserName.Equals(.UserName) Then
                    Return False
                ElseIf Not CreatorName.Equals(.CreatorName) Then
                    Return False
                ElseIf Not Time.Equals(.Time) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
