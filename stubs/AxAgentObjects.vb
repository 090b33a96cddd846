' Stand-in for the Microsoft Agent control, which cannot be had here: placed on a form by the
' designer, never shown, and holding the characters.
Imports System.ComponentModel

Namespace AxAgentObjects

    Public Class AxAgent
        Inherits Control
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State

        Public ReadOnly Property Characters As New AgentObjects.AgentCharacters

        Public Sub New()
            Visible = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
