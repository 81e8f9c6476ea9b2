' Describes one registered stamp file: a download file ID, an entry flag, a name and a nested
' width-and-height size, serialized under the XML type name Stamp. Copy assigns the three strings
' and asks the size object for its own Copy. Equals compares the strings first and the size last,
' and returns at the first difference.
Option Strict On
Option Explicit On
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    <XmlType("Stamp")> Public Class CRegistFileStamp
        Private myDownloadFileID As String = ""              ' ダウンローダー管理上のファイルID
        ''' <summary>
        ''' Entry is the only string with a non-empty default, "True". It is compared as text, so
        ''' "true" would not equal it.
        ''' </summary>
        Private myEntry As String = "True"              ' 機器登録
        Private myName As String = ""              ' 機器登録名称
        ''' <summary>
        ''' Created with the stamp, so ImageSize is set unless a caller assigns Nothing, in which
        ''' case Copy and Equals throw NullReferenceException.
        ''' </summary>
        Private myImageSize As New CWidthHeightSize        ' 機器登録イメージサイズ

        Public Property DownloadFileID() As String
            Get
                Return (myDownloadFileID)
            End Get
            Set(ByVal Value As String)
                myDownloadFileID = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return (myEntry)
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return (myName)
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property ImageSize() As CWidthHeightSize
            Get
                Return (myImageSize)
            End Get
            Set(ByVal Value As CWidthHeightSize)
                myImageSize = Value
            End Set
        End Property

        ''' <summary>
        ''' The size comes from ImageSize.Copy() rather than being shared by reference, so the new
        ''' stamp holds its own size object.
        ''' </summary>
        Public Function Copy() As CRegistFileStamp
            Dim objNew As New CRegistFileStamp      ' Create Instance

            With objNew
                ' Me Class members copy
                .DownloadFileID = Me.DownloadFileID
                .Entry = Me.Entry
                .Name = Me.Name

                ' Corresponding Detail Class definition( except U/L class ) copy  
                .ImageSize = Me.ImageSize.Copy()
            End With

            Return (objNew)                         ' Return new object
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The strings compare ordinally, in declaration order.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRegistFileStamp) As Boolean
            With objInfo
                If (Me.DownloadFileID.Equals(.DownloadFileID) = False) Then Return (False)
                If (Me.Entry.Equals(.Entry) = False) Then Return (False)
                If (Me.Name.Equals(.Name) = False) Then Return (False)
                ' The size comparison is handed to the size type's own Equals and is reached only
                ' when all three strings already match.
                If (Me.ImageSize.Equals(.ImageSize) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function

    End Class
End Namespace
