' Holds three text values for a hard disk: whether it is present, its state and a temporary-rescue
' value, all starting as empty strings. Copy and Equals both walk the same three fields, so a
' field added to the class must be added to both to keep a copy equal to its source.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>ＨＤＤ情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV51.Device.AdminInfo.PartStatus")> _
    Public Class CHdd

#Region " メンバー変数 "

        ''' <summary>
        ''' Starting as empty strings lets Equals call .Equals on these fields without a null check,
        ''' unless a caller later assigns Nothing.
        ''' </summary>
        Private myExist As String = ""
        Private myStatus As String = ""
        Private myTemporaryRescue As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>ＨＤＤの有無</summary>
        Public Property Exist() As String
            Get
                Return Me.myExist
            End Get
            Set(ByVal Value As String)
                Me.myExist = Value
            End Set
        End Property

        ''' <summary>ＨＤＤ状態</summary>
        Public Property Status() As String
            Get
                Return Me.myStatus
            End Get
            Set(ByVal Value As String)
                Me.myStatus = Value
            End Set
        End Property

        ''' <summary>一次救済</summary>
        Public Property TemporaryRescue() As String
            Get
                Return Me.myTemporaryRescue
            End Get
            Set(ByVal Value As String)
                Me.myTemporaryRescue = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CHdd
            ' Strings are immutable, so sharing the three values leaves the copy independent of
            ' the original.
            Dim objRet As New CHdd

            objRet.Exist = Me.Exist
            objRet.Status = Me.Status
            objRet.TemporaryRescue = Me.TemporaryRescue

            Return objRet
        End Function


        ''' <summary>
        ''' Compares with case-sensitive ordinal String.Equals and stops at the first field that
        ''' differs. objInfo must not be Nothing, because the With block reads its properties
        ''' directly. A Nothing field on this instance also raises NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHdd) As Boolean

            With objInfo
                If Not Me.Exist.Equals(.Exist) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
