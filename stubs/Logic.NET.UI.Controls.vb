' Stand-in for the ERP's Logic.NET.UI.Controls library: only the table layout panel the forms use.
Imports System.ComponentModel

Namespace Logic.NET.UI.Controls
    Public Class ucTableLayoutPanel
        Inherits TableLayoutPanel

        Public Sub New(ByVal paraContainer As IContainer)
            paraContainer.Add(Me)
        End Sub
    End Class
End Namespace
