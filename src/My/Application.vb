Namespace My

  ' Names Form1 as the main form, which My.Application opens at start.
  Partial Friend Class MyApplication
    Protected Overrides Sub OnCreateMainForm()
      Me.MainForm = Global.Tatami_Tiler.Form1
    End Sub
  End Class
End Namespace
