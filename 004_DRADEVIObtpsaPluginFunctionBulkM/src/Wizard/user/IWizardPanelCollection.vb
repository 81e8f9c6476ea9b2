Option Strict Off
Option Explicit On
Imports System
Imports System.Collections

Namespace Wizard.user
''' <summary>
''' Calls go through List rather than InnerList, so CollectionBase validation runs; duplicate panels
''' are allowed.
''' </summary>
Public Class IWizardPanelCollection
    Inherits System.Collections.CollectionBase

    ' The Item property is the default property for the Collection.
    ' This enables you to access a particular IWizardPanel in the collection,
    ' without having to cast it to the type.

    ' <param name="index">The index.</param>
    ' <value>An IWizardPanel.</value>
    Default Public Property Item(ByVal index As Integer) As IWizardPanel
        Get
            ' Throws ArgumentOutOfRangeException unless index is 0 to Count - 1.
            Return CType(List.Item(index), IWizardPanel)
        End Get
        Set(ByVal value As IWizardPanel)
            List.Item(index) = value
        End Set
    End Property

    ' Shortcuts for those methods that don't take an index.

    ' <param name="value">The panel you want to add.</param>
    ' <returns>Return the index of the last item in the collection.</returns>
    Public Function Add(ByVal value As IWizardPanel) As Integer
        ' The returned index is Count - 1 after the add; Nothing is rejected.
        Return (List.Add(value))
    End Function


    ' <param name="value">The panel to find.</param>
    ' <returns>The index of the searched panel.</returns>
    Public Function IndexOf(ByVal value As IWizardPanel) As Integer
        ' Returns -1 when the panel is absent.
        Return (List.IndexOf(value))
    End Function

    ' <param name="index">The index of wanted panel.</param>
    ' <param name="value">The wanted panel.</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As IWizardPanel)
        ' An index equal to Count appends.
        List.Insert(index, value)
    End Sub

    ' <param name="value">The panel to remove from collection.</param>
    Public Sub Remove(ByVal value As IWizardPanel)
        ' Removes only the first occurrence; an absent panel raises ArgumentException.
        List.Remove(value)
    End Sub

    ' <param name="value">The panel to check.</param>
    ' <returns>true - containing / false - otherwise.</returns>
    Public Function Contains(ByVal value As IWizardPanel) As Boolean
        Return (List.Contains(value))
    End Function
End Class
End Namespace
