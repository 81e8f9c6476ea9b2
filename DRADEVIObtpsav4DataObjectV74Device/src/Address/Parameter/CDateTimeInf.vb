' Holds two string settings, a date type and a time type, as an XML-serializable parameter object
' that is copied and compared by value. The constructor starts both at empty strings. Copy builds
' a new instance field by field. Equals checks DateType and then TimeType, and stops at the first
' mismatch.
Imports System.xml.serialization

Namespace Address.Parameter

    ''' <summary>
    ''' XmlType puts this type's XML in its own namespace, and XmlSerializer builds instances
    ''' through the public parameterless constructor below.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CDateTimeInf

        Private myDateType As String                  ' DateType
        Private myTimeType As String                  ' TimeType

        Public Sub New()
            MyBase.New()
            myDateType = ""
            myTimeType = ""
        End Sub

        Public Function Copy() As CDateTimeInf
            Dim cInfo As New CDateTimeInf

            With cInfo
                .DateType = DateType                      ' DateType
                .TimeType = TimeType                  ' TimeType
            End With

            Return cInfo
        End Function

        ''' <summary>
        ''' Compares both strings ordinally and case-sensitively, so objInfo and both fields on each
        ''' side must be non-Nothing. It does not override Object.Equals, so comparisons made
        ''' through an Object reference still test identity.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDateTimeInf) As Boolean
            With objInfo

                If (DateType.Equals(.DateType) = False) Then                ' DateType
                    Return False
                ElseIf (TimeType.Equals(.TimeType) = False) Then                ' TimeType
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

#Region "プロパティ"
        Public Property DateType() As String
            Get
                Return myDateType
            End Get
            Set(ByVal value As String)
                myDateType = value
            End Set
        End Property

        Public Property TimeType() As String
            Get
                Return myTimeType
            End Get
            Set(ByVal value As String)
                myTimeType = value
            End Set
        End Property
#End Region

    End Class

End Namespace
