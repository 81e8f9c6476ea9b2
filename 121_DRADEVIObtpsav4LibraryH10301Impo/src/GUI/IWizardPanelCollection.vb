' Holds the wizard panels in a typed list built on CollectionBase, so callers add and read
' IWizardPanel values without casting. The wizard form uses the insertion order as its step order.
Namespace GUI
''' <summary>
''' IWizardPanelインタフェースの集合です。
''' </summary>
Public Class IWizardPanelCollection
    Inherits CollectionBase

    ''' <summary>
    ''' インデックスIndex番目の要素を返します。
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As IWizardPanel
        Get
            ' An index outside 0 to Count - 1 throws from the underlying list.
            Return CType(List(index), IWizardPanel)
        End Get
        Set(ByVal Value As IWizardPanel)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' インターフェイスを集合に追加します。
    ''' </summary>
    Public Function Add(ByVal value As IWizardPanel) As Integer
        ' Returns the new element's index, so the first panel added is at 0.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' インターフェイスのインデックスを返します。
    ''' </summary>
    Public Function IndexOf(ByVal value As IWizardPanel) As Integer
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' インターフェイスを集合に挿入します。
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As IWizardPanel)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' インターフェイスを集合から削除します。
    ''' </summary>
    Public Sub Remove(ByVal value As IWizardPanel)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' インターフェイスが集合に含まれるか返します。
    ''' </summary>
    Public Function Contains(ByVal value As IWizardPanel) As Boolean
        Return List.Contains(value)
    End Function
End Class
End Namespace
