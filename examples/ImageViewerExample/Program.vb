''' <summary>
''' Shows a Browser and a FileSelector on the folder given as first argument (else the current
''' folder), and an "Open file..." button that shows ImageViewer.OpenFileDialog and prints the
''' chosen file.
''' </summary>
Module Program

    Sub Main(ByVal args() As String)
        Dim folder As String = Environment.CurrentDirectory
        If args.Length > 0 Then folder = IO.Path.GetFullPath(args(0))
        Application.EnableVisualStyles()
        Application.Run(New MainForm(folder))
    End Sub

End Module
