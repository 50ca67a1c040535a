' Stands in for the Stimulsoft report designer: a plain window showing the loaded template's text.
Namespace Stimulsoft.Report.Design

    Public Class StiDesignerForm
        Inherits Form

        Public Sub New(ByVal file As String, ByVal text As String)
            Me.Text = file
            Size = New Size(700, 500)
            StartPosition = FormStartPosition.CenterScreen
            Dim box As New TextBox
            box.Multiline = True
            box.ReadOnly = True
            box.ScrollBars = ScrollBars.Both
            box.Dock = DockStyle.Fill
            box.Text = text
            Controls.Add(box)
        End Sub
    End Class

End Namespace
