' Stand-in for the VB6 compatibility library's ToolStripMenuItemArray, which is not to be had
' here: only what the designer calls, a component made in the form's container and initialised
' through ISupportInitialize.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Class ToolStripMenuItemArray
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
