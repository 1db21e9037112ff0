''' <summary>
''' Two clicks on the save-image button must add exactly two files to the Images folder beside the
''' program. The newest ValviNex_*.png must match the window's size and show more than three colours
''' down its middle column. Any message boxes the clicks open are closed unanswered.
''' </summary>
Public Class WindowTests
  <Fact>
  Sub SaveImageWritesTwoPicturesOfTheWindow()
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   Dim folder As String = IO.Path.Combine(Application.StartupPath, "Images")
                   ' The folder may not exist yet, so the count before the clicks is then 0.
                   Dim before As Integer = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder).Length, 0)
                   UiThread.CloseDialogs(Sub()
                                           frm.ToolStripButton_SaveImage.PerformClick()
                                           frm.ToolStripButton_SaveImage.PerformClick()
                                         End Sub)
                   ' Sorting by last write time makes files.Last() the picture from the second
                   ' click.
                   Dim files = IO.Directory.GetFiles(folder, "ValviNex_*.png").OrderBy(Function(f) IO.File.GetLastWriteTime(f)).ToList()
                   Assert.Equal(before + 2, IO.Directory.GetFiles(folder).Length)
                   Using img As New Bitmap(files.Last())
                     Assert.Equal(frm.Size, img.Size)
                     ' A picture of the window, not a plain background: a column crosses several colours.
                     Assert.True(Enumerable.Range(0, img.Height).Select(Function(y) img.GetPixel(img.Width \ 2, y)).Distinct().Count() > 3)
                   End Using
                 End Sub)
  End Sub
End Class
