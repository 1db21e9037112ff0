Public Class StartTests
  <Fact>
  Sub MainWindowOpensWithTitleAndTimers()
    UiThread.Run(Sub()
                   Dim frm = UiThread.MainForm()
                   Assert.StartsWith("ValviNex ", frm.Text)
                   Assert.True(frm.Timer1.Enabled)
                 End Sub)
  End Sub
End Class
