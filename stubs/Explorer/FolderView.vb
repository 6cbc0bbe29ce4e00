' The window of the Windows Explorer stand-in (explorer.exe): it lists the subfolders and files of
' the folder it is given.
Module FolderView
    Sub Main(ByVal args As String())
        ' An unquoted path with spaces arrives split into several arguments.
        Dim folder As String = String.Join(" ", args)
        Dim list As New ListBox With {.Dock = DockStyle.Fill}
        list.Items.AddRange(Directory.GetDirectories(folder).OrderBy(Function(d) d).Select(Function(d) Path.GetFileName(d) & Path.DirectorySeparatorChar).ToArray())
        list.Items.AddRange(Directory.GetFiles(folder).OrderBy(Function(f) f).Select(Function(f) Path.GetFileName(f)).ToArray())
        Dim window As New Form With {.Text = folder, .Width = 500, .Height = 400}
        window.Controls.Add(list)
        Application.Run(window)
    End Sub
End Module
