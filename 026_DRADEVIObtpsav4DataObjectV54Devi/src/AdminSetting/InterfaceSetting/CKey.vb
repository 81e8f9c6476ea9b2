' Describes one key entry as four strings and serves as the element type of CKeyList. Copy and
' Equals cover the same four properties. A property added here must be added to both: if Copy
' misses it, copies compare unequal, and if Equals misses it, differences go undetected.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKey

        Private myIndex As String = ""
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        Private myLength As String = ""
        Public Property Length() As String
            Get
                Return Me.myLength
            End Get
            Set(ByVal value As String)
                Me.myLength = value
            End Set
        End Property

        ''' <summary>
        ''' The field is named myString, but XmlSerializer uses the public property name, so the XML
        ''' element is StringInfo.
        ''' </summary>
        Private myString As String = ""
        Public Property StringInfo() As String
            Get
                Return Me.myString
            End Get
            Set(ByVal value As String)
                Me.myString = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies all four strings into a new CKey; CKeyList.Copy calls this for each element to
        ''' build its deep copy.
        ''' </summary>
        Public Function Copy() As CKey
            Copy = New CKey()
            With Copy
                .Index = Me.Index
                .Type = Me.Type
                .Length = Me.Length
                .StringInfo = Me.StringInfo
            End With
        End Function

        ''' <summary>
        ''' ”äŠrƒtƒ‰ƒO
        ''' </summary>
        Public Function Equals(ByVal objInfo As CKey) As Boolean
            ' Ordinal, case-sensitive comparison of the four properties, stopping at the first
            ' difference. Every value is compared as text, so a Length of "8" against "08" is
            ' unequal. objInfo must not be Nothing.
            With objInfo
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If

                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                If Me.Length.Equals(.Length) = False Then
                    Return False
                End If

                If Me.StringInfo.Equals(.StringInfo) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

    End Class


End Namespace
