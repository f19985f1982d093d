' Stand-in for Windows Notepad, which DropOff's notes button starts with Shell("notepad <file>")
' (FormDropOff.Packages.vb): a plain editor for one text file. "notepad <file>" opens the file, or
' an empty page when it does not exist yet; File > Save (Ctrl+S) writes it, and closing with unsaved
' changes asks whether to save them.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Module Notepad
    Sub Main(ByVal args As String())
        ' Notepad takes the whole rest of its command line as the file's name.
        Dim name As String = String.Join(" ", args)
        Dim editor As New TextBox With {.Name = "txtText", .Multiline = True, .AcceptsReturn = True, .AcceptsTab = True, .WordWrap = False,
                                        .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 10)}
        If File.Exists(name) Then editor.Text = File.ReadAllText(name)
        Dim saved As String = editor.Text
        Dim window As New Form With {.Text = Path.GetFileName(name) & " - Notepad", .Size = New Size(640, 480)}
        Dim save = Sub()
                       File.WriteAllText(name, editor.Text)
                       saved = editor.Text
                   End Sub
        Dim fileMenu As New ToolStripMenuItem("&File")
        fileMenu.DropDownItems.Add(New ToolStripMenuItem("&Save", Nothing, Sub() save()) With {.ShortcutKeyDisplayString = "Ctrl+S"})
        fileMenu.DropDownItems.Add(New ToolStripMenuItem("E&xit", Nothing, Sub() window.Close()))
        window.Controls.Add(editor)
        Dim menu As New MenuStrip
        menu.Items.Add(fileMenu)
        window.Controls.Add(menu)
        ' Under Mono the menu item's shortcut does not reach it from the text box, so the editor takes Ctrl+S itself.
        AddHandler editor.KeyDown, Sub(sender, e) If e.KeyData = (Keys.Control Or Keys.S) Then save()
        AddHandler window.Shown, Sub() editor.Select(0, 0)
        AddHandler window.FormClosing,
            Sub(sender, e)
                If editor.Text = saved Then Return
                Select Case MessageBox.Show("Do you want to save changes to " & name & "?", "Notepad", MessageBoxButtons.YesNoCancel)
                    Case DialogResult.Yes : save()
                    Case DialogResult.Cancel : e.Cancel = True
                End Select
            End Sub
        Application.Run(window)
    End Sub
End Module
