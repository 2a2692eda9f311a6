' Stand-in for the printer (a device, not to be had here). PrintDocument.Print under Mono needs an
' installed printer, so this document prints itself the same way (BeginPrint, then PrintPage until
' HasMorePages is False, then EndPrint) onto letter-size sheets, 100 dots an inch with half-inch
' margins, and writes each sheet as Page<n>.png into Folder, numbering on from the files there.
Public Class PngPrintDocument
    Inherits System.Drawing.Printing.PrintDocument

    Public Property Folder As String

    Public Shadows Sub Print()
        Dim bounds As New Rectangle(0, 0, 850, 1100)
        Dim e As Printing.PrintPageEventArgs
        IO.Directory.CreateDirectory(Folder)
        OnBeginPrint(New Printing.PrintEventArgs())
        Do
            Using sheet As New Bitmap(bounds.Width, bounds.Height)
                sheet.SetResolution(100, 100)
                Dim g As Graphics = Graphics.FromImage(sheet)
                g.Clear(Color.White)
                e = New Printing.PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), bounds, New Printing.PageSettings())
                OnPrintPage(e)
                g.Dispose()
                sheet.Save(IO.Path.Combine(Folder, "Page" & (IO.Directory.GetFiles(Folder, "Page*.png").Length + 1) & ".png"), Imaging.ImageFormat.Png)
            End Using
        Loop While e.HasMorePages And Not e.Cancel
        OnEndPrint(New Printing.PrintEventArgs())
    End Sub
End Class
