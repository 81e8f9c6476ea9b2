Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Machanism used to increase usability when copy is used.
  ''' </summary>
  Public Class CAutoTraySelect
    ''' <summary>
    ''' Enable defaults to "False". The tray settings start as new, empty objects.
    ''' </summary>
    Private myEnable As String = "False"
    Private myEachTray As CEachTray = New CEachTray
    Private myPriorityTrayList As CPriorityTrayCollection = New CPriorityTrayCollection

    ''' <summary>Enable to use the AutoTraySelect mode. </summary>
    '''  <remarks>[ID:] True: mode is enabled 。  False: mode is disabled。 </remarks>
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property
    ''' <summary>
    ''' EachTray
    ''' </summary>
    Public Property EachTray() As CEachTray
      Get
        Return Me.myEachTray
      End Get
      Set(ByVal value As CEachTray)
        Me.myEachTray = value
      End Set
    End Property

    ''' <summary>
    ''' AutoTraySelect Priority Paper tray   
    ''' </summary>
    Public Property PriorityTrayList() As CPriorityTrayCollection
      Get
        Return Me.myPriorityTrayList
      End Get
      Set(ByVal value As CPriorityTrayCollection)
        ' Setting Nothing here, or on EachTray, makes Copy and Equals throw.
        Me.myPriorityTrayList = value
      End Set
    End Property

    Public Sub New()
      MyBase.New()

    End Sub

    ''' <summary>
    ''' Copy from the source CAutoTraySelect object to a new  CAutoTraySelect object
    ''' </summary>
    Public Function Copy() As CAutoTraySelect
      ' Enable is a string and is assigned directly. EachTray and the priority list go through
      ' their own Copy.
      Dim objInfo As New CAutoTraySelect
      With objInfo
        .Enable = Me.Enable
        .EachTray = Me.EachTray.Copy
        .PriorityTrayList = Me.PriorityTrayList.Copy
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' Compare CAutoTraySelect object with parameter object 
    ''' </summary>
    ''' <param name="objInfo">input object to compare</param>
    ''' <returns>True:values are same False:values are different</returns>
    Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean         'ver1.1
      ' This is an overload, not an override. objInfo and all three members must be non-Nothing.
      ' Enable compares case-sensitively.
      With objInfo
        If Not (Me.Enable.Equals(.Enable)) Then
          Return False
        End If         'ver1.1
        If Not (Me.EachTray.Equals(.EachTray)) Then
          Return False
        End If         'ver1.1
        If Not (Me.PriorityTrayList.Equals(.PriorityTrayList)) Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class
End Namespace
