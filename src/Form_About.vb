''' <summary>
''' The About window, showing the program's title and version on load.
''' </summary>
Public Class Form_About
  Private Sub Form_About_Load(sender As Object, e As EventArgs) Handles Me.Load
    lbl_Title.Text = AppTitleAndVersion("")
  End Sub
End Class
