Imports System.ComponentModel

''' <summary>
''' The tree of the document selection window: a TreeView, with the constructors the designers use.
''' </summary>
Public Class MITreeView
    Inherits TreeView

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        Me.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub
End Class
