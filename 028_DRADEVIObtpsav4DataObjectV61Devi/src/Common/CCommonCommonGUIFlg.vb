' Holds five GUI-related flags and texts as plain strings, all set to empty by the constructor.
' Copy duplicates them into a new instance. Equals compares them one by one with String.Equals,
' which is ordinal and case-sensitive.
Namespace Common
Public Class CCommonCommonGUIFlg

   Private myUsingCommonGui As String
   Public Property UsingCommonGui() As String
      Get
         Return myUsingCommonGui
      End Get
      Set(ByVal value As String)
         myUsingCommonGui = value
      End Set
   End Property

   Private myShowSaveCheck As String
   Public Property ShowSaveCheck() As String
      Get
         Return myShowSaveCheck
      End Get
      Set(ByVal value As String)
         myShowSaveCheck = value
      End Set
   End Property

   Private myUserChecked As String
   Public Property UserChecked() As String
      Get
         Return myUserChecked
      End Get
      Set(ByVal value As String)
         myUserChecked = value
      End Set
   End Property

   Private myTitle As String
   Public Property Title() As String
      Get
         Return myTitle
      End Get
      Set(ByVal value As String)
         myTitle = value
      End Set
   End Property

   Private myLanguage As String
   Public Property Language() As String
      Get
         Return myLanguage
      End Get
      Set(ByVal value As String)
         myLanguage = value
      End Set
   End Property

   ''' <summary>
   ''' Starting every field as an empty string rather than Nothing lets Equals call String.Equals on
   ''' this object's values. A property later set to Nothing makes Equals throw on this side, while
   ''' Nothing on objInfo's side simply compares unequal.
   ''' </summary>
   Public Sub New()
      myUsingCommonGui = ""
      myShowSaveCheck = ""
      myUserChecked = ""
      myTitle = ""
      myLanguage = ""
   End Sub

   ''' <summary>
   ''' コピーを生成するコンストラクタ
   ''' </summary>
   Public Function Copy() As CCommonCommonGUIFlg
      Dim ret As New CCommonCommonGUIFlg
      With ret
         ' Strings are immutable, so sharing the same references with the copy still keeps the two
         ' objects independent.
         .UsingCommonGui = Me.UsingCommonGui
         .ShowSaveCheck = Me.ShowSaveCheck
         .UserChecked = Me.UserChecked
         .Title = Me.Title
         .Language = Me.Language
      End With
      Return ret
   End Function

   ''' <summary>
   ''' 等価比較メソッド
   ''' </summary>
   Public Overloads Function Equals(ByVal objInfo As CCommonCommonGUIFlg) As Boolean
      ' objInfo must not be Nothing. The comparison is case-sensitive, so "Yes" and "yes" differ,
      ' and the first differing property returns False.
      With objInfo
         If Me.UsingCommonGui.Equals(.UsingCommonGui) = False Then
            Return False
         End If
         If Me.ShowSaveCheck.Equals(.ShowSaveCheck) = False Then
            Return False
         End If
         If Me.UserChecked.Equals(.UserChecked) = False Then
            Return False
         End If
         If Me.Title.Equals(.Title) = False Then
            Return False
         End If
         If Me.Language.Equals(.Language) = False Then
            Return False
         End If
      End With
      Return True
   End Function
End Class
End Namespace
