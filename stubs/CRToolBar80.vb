' Stand-in for the maker's form toolbar (CRToolBar80.CRTBAR): a bar with a "Sair" button.

Namespace CRToolBar80

    Public Class CRTBAR
        Inherits UserControl
        Implements ISupportInitialize

        ''' <summary>Raised with the clicked button, whose Key names it ("SAI" for Sair).</summary>
        Public Event Clicado(ByVal Button As Object)

        Private ReadOnly bar As New ToolStrip With {.Dock = DockStyle.Fill, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly title As New ToolStripLabel With {.Alignment = ToolStripItemAlignment.Right, .Visible = False}

        Public Property Align As VBLibrary.VBRUN.AlignConstants

        Public Sub New()
            Controls.Add(bar)
        End Sub

        ''' <summary>Shows the form's title at the right of the bar when pMostra is True.</summary>
        Public Sub CR_MostraTitulo(ByVal pMostra As Boolean)
            title.Visible = pMostra
            If pMostra AndAlso FindForm() IsNot Nothing Then title.Text = FindForm().Text
        End Sub

        ''' <summary>Lays out the bar; bar "0" holds the Sair button alone.</summary>
        Public Sub CR_SetBarra(ByVal pBarra As String)
            bar.Items.Clear()
            Dim sair As New ToolStripButton("Sair") With {.Tag = "Key" & vbCr & "SAI" & vbLf, .ToolTipText = "Sair"}
            AddHandler sair.Click, Sub(sender, e) RaiseEvent Clicado(New VBLibrary.VB6Button(sair))
            bar.Items.Add(sair)
            bar.Items.Add(title)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
