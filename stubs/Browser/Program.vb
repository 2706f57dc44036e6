' Stand-in for Internet Explorer: starts the browser window with the toolbar.
' Browser.exe PAGES [URL]: http://HOST/PATH is read from PAGES/HOST/PATH.
Public Module Program
    Public Sub Main(ByVal args As String())
        If args.Length = 0 Then
            Console.Error.WriteLine("usage: Browser.exe PAGES [URL]")
            Return
        End If
        Application.EnableVisualStyles()
        Application.Run(New BrowserForm(args(0), If(args.Length > 1, args(1), "")))
    End Sub
End Module
