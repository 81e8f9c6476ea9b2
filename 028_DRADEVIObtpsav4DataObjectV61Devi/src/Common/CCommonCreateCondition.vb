' Holds two file-creation options, automatic formatting and overwrite confirmation, as strings
' that start empty. Copy duplicates them and Equals compares them with case-sensitive
' String.Equals.
Namespace Common
Public Class CCommonCreateCondition

   Private myAuto As String
   ''' <summary>オートフォーマット有無</summary>
   Public Property AutoInfo() As String
      Get
         Return myAuto
      End Get
      Set(ByVal value As String)
         myAuto = value
      End Set
   End Property

   Private myOverWrite As String
   ''' <summary>ファイル上書き確認有無</summary>
   Public Property OverWrite() As String
      Get
         Return myOverWrite
      End Get
      Set(ByVal value As String)
         myOverWrite = value
      End Set
   End Property

   ''' <summary>
   ''' コンストラクタ
   ''' </summary>
   Public Sub New()
      ' These empty defaults keep Me.AutoInfo and Me.OverWrite non-Nothing for Equals, which calls
      ' String.Equals on them.
      myAuto = ""
      myOverWrite = ""
   End Sub

   ''' <summary>
   ''' コピー
   ''' </summary>
   Public Function Copy() As CCommonCreateCondition
      Dim ret As New CCommonCreateCondition
      With ret
         .AutoInfo = Me.AutoInfo
         .OverWrite = Me.OverWrite
      End With
      Return ret
   End Function
   ''' <summary>
   ''' 等価比較
   ''' </summary>
   Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean
      ' objInfo must not be Nothing. AutoInfo is checked before OverWrite, and the ordinal
      ' comparison means letter case matters.
      With objInfo
         If Me.AutoInfo.Equals(.AutoInfo) = False Then
            Return False
         End If
         If Me.OverWrite.Equals(.OverWrite) = False Then
            Return False
         End If
      End With
      Return True
   End Function

End Class
End Namespace
