' Wraps a single Enable flag stored as a string so it can be serialized to XML, compared, and
' duplicated like the other parameter objects.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CDistributionNumber

        Private myEnable As String                  ' Enable

        ''' <summary>
        ''' Enable starts as an empty string, not "True" or "False", so converting a fresh value
        ''' with CBool would throw InvalidCastException.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            '// UPD 2011/11/18 for V3.5 --S
            myEnable = ""
            '// UPD 2011/11/18 for V3.5 --E
        End Sub

        Public Function Copy() As CDistributionNumber
            Dim cInfo As New CDistributionNumber

            With cInfo
                .Enable = Enable                          ' Enable
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Returns True only when both Enable strings match exactly, including case.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDistributionNumber) As Boolean
            With objInfo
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
