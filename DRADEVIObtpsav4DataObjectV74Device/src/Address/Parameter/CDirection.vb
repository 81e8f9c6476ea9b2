' Pairs an automatic setting and a direction value, both kept as strings, for XML serialization
' with field-by-field Copy and Equals. The AutoInfo property is backed by myAuto, so XmlSerializer
' names the element AutoInfo, after the property.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CDirection

        Private myAuto As String                  ' Auto
        Private myDirection As String                  ' Direction

        ''' <summary>
        ''' Both start as empty strings, which is also what a field keeps after XML deserialization
        ''' when its element is absent.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            myAuto = ""
            myDirection = ""
        End Sub

        Public Function Copy() As CDirection
            Dim cInfo As New CDirection

            With cInfo
                .AutoInfo = AutoInfo                      ' AutoInfo
                .Direction = Direction                  ' Direction
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Compares AutoInfo before Direction using case-sensitive ordinal String.Equals, so "True"
        ''' and "true" differ, and neither side may hold Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDirection) As Boolean
            With objInfo

                If (AutoInfo.Equals(.AutoInfo) = False) Then                ' AutoInfo
                    Return False
                ElseIf (Direction.Equals(.Direction) = False) Then                ' Direction
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

#Region "プロパティ"
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property

        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property
#End Region

    End Class

End Namespace
