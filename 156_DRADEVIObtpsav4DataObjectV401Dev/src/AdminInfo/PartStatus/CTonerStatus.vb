' Describes one toner entry by five strings (color, presence, status, TemporaryRescue and a level
' percentage) as an XML-serializable object, and CTonerStatusList collects these entries. Copy
' duplicates all five fields and Equals compares all five, in the order they are declared. Fields
' default to empty strings, so a new instance is usable by both methods at once.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>トナー情報クラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV401.Device.AdminInfo.PartStatus")> _
    Public Class CTonerStatus

#Region " メンバー変数 "

        Private myColor As String = ""
        Private myExist As String = ""
        Private myStatus As String = ""
        Private myTemporaryRescue As String = ""
        ''' <summary>
        ''' The level is kept as a string, not a number, so it is stored, copied and compared as
        ''' text exactly as given.
        ''' </summary>
        Private myLevelPer As String = ""

#End Region

#Region " プロパティ "

        ''' <summary>色種別</summary>
        Public Property Color() As String
            Get
                Return Me.myColor
            End Get
            Set(ByVal Value As String)
                Me.myColor = Value
            End Set
        End Property

        ''' <summary>トナーの有無</summary>
        Public Property Exist() As String
            Get
                Return Me.myExist
            End Get
            Set(ByVal Value As String)
                Me.myExist = Value
            End Set
        End Property

        ''' <summary>トナー状態</summary>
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

        ''' <summary>トナーレベルパーセンテージ</summary>
        Public Property LevelPer() As String
            Get
                Return Me.myLevelPer
            End Get
            Set(ByVal Value As String)
                Me.myLevelPer = Value
            End Set
        End Property

#End Region

#Region " Publicメソッド "

        ''' <summary>コピー関数</summary>
        Public Function Copy() As CTonerStatus
            ' Field-by-field copy through the public setters; because every field is a string, the
            ' result shares no mutable state with Me.
            Dim objRet As New CTonerStatus

            objRet.Color = Me.Color
            objRet.Exist = Me.Exist
            objRet.Status = Me.Status
            objRet.TemporaryRescue = Me.TemporaryRescue
            objRet.LevelPer = Me.LevelPer

            Return objRet
        End Function


        ''' <summary>
        ''' Returns False at the first of the five fields that differs by ordinal String.Equals,
        ''' otherwise True; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTonerStatus) As Boolean

            With objInfo
                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If
                If Not Me.Exist.Equals(.Exist) Then
                    Return False
                End If
                If Not Me.Status.Equals(.Status) Then
                    Return False
                End If
                If Not Me.TemporaryRescue.Equals(.TemporaryRescue) Then
                    Return False
                End If
                ' LevelPer is compared as text, so "50" and "050" count as different even though
                ' both parse to 50.
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

    End Class
End Namespace
