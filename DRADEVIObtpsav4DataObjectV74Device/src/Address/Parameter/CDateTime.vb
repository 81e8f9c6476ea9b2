' Holds a single enable setting as XML-serializable text, with Copy producing a separate instance
' and Equals comparing that text.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CDateTime

        Private myEnable As String                  ' Enable

        ''' <summary>
        ''' The field starts as "" so that Equals can call Enable.Equals on a new instance without a
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            '// UPD 2011/11/18 for V3.5 --S
            myEnable = ""
            '// UPD 2011/11/18 for V3.5 --E
        End Sub

        Public Function Copy() As CDateTime
            Dim cInfo As New CDateTime

            With cInfo
                .Enable = Enable                          ' Enable
            End With

            Return cInfo
        End Function

        Public Function Equals(ByVal objInfo As CDateTime) As Boolean
            With objInfo
                ' The comparison is exact and case-sensitive, so "True" and "true" differ, and a
                ' Nothing Enable on this side throws NullReferenceException.
                If (Enable.Equals(.Enable) = False) Then                    ' Enable
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

#Region "プロパティ"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
#End Region

    End Class

End Namespace
