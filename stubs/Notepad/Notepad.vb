' Stand-in for the text editor: shows the text of the file named by the first argument
' (relative to the current folder), read-only, in a window titled with the file's name.
Imports System.IO
Imports System.Windows.Forms

Module Notepad
    Sub Main(ByVal strArgs() As String)
        Dim frm As New Form With {.Text = strArgs(0) & " - Bloc de notas", .Width = 800, .Height = 500}
        frm.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                         .WordWrap = False, .Dock = DockStyle.Fill, .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9),
                         .Text = File.ReadAllText(strArgs(0))})
        Application.Run(frm)
    End Sub
End Module
