' Wraps a single list of supported versions so it serializes as one object in the
' DataObjectV515s.Device.Version namespace. The constructor supplies an empty list, and Copy swaps
' in the list's own element-by-element Copy. Equals defers to the list's Equals, which needs equal
' counts and matching entries in the same order.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Version

    '---------------------------------------------------------------------------------------------
    '<summary>OpenAPI版機能 バージョン情報保持クラス(Version)</summary>
    '---------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Version")> _
    Public Class COpenAPIVersionInf
        Private mySupportVersion As COpenAPISupportVersionList
        Public Property SupportVersion() As COpenAPISupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As COpenAPISupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        Public Sub New()
            mySupportVersion = New COpenAPISupportVersionList()
        End Sub

        Public Function Copy() As COpenAPIVersionInf
            Dim dstInfo As New COpenAPIVersionInf()
            With dstInfo
                .SupportVersion = Me.SupportVersion.Copy
            End With

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; a Nothing SupportVersion on objInfo makes the comparison
        ''' return False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPIVersionInf) As Boolean
            With objInfo
                If Me.SupportVersion.Equals(.SupportVersion) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
