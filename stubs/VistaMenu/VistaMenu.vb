' Stands in for wyDay's VistaMenu component (icons beside classic MenuItems): it keeps the image set
' for each menu item; classic menus on this host draw no icons.
Imports System.ComponentModel

Public Class VistaMenu
    Inherits Component
    Implements ISupportInitialize

    Private ReadOnly images As New Dictionary(Of MenuItem, Image)

    Public Property ContainerControl As ContainerControl

    Public Sub New(container As IContainer)
        container.Add(Me)
    End Sub

    Public Sub SetImage(item As MenuItem, image As Image)
        images(item) = image
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
