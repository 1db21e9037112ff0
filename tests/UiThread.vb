<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' Windows Forms work on one thread, where the program's forms and timers live,
''' and pumps its messages while a test waits.
''' </summary>
Module UiThread
  Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
  Private ReadOnly Thread As Threading.Thread = StartThread()

  Private Function StartThread() As Threading.Thread
    Dim t As New Threading.Thread(Sub()
                                    For Each job In Work.GetConsumingEnumerable()
                                      job()
                                    Next
                                  End Sub)
    t.IsBackground = True
    t.SetApartmentState(Threading.ApartmentState.STA)
    t.Start()
    Return t
  End Function

  ''' <summary>
  ''' Runs the test body on the forms' thread, and rethrows its failure here.
  ''' </summary>
  Sub Run(ByVal body As Action)
    Dim failure As Exception = Nothing
    Using done As New Threading.ManualResetEvent(False)
      Work.Add(Sub()
                 Try
                   body()
                 Catch ex As Exception
                   failure = ex
                 End Try
                 done.Set()
               End Sub)
      done.WaitOne()
    End Using
    If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
  End Sub

  ''' <summary>
  ''' Lets the forms' timers and events run for the given time.
  ''' </summary>
  Sub Pump(ByVal Millisec As Integer)
    Dim clock As Stopwatch = Stopwatch.StartNew()
    While clock.ElapsedMilliseconds < Millisec
      Application.DoEvents()
      Threading.Thread.Sleep(5)
    End While
  End Sub

  ''' <summary>
  ''' Runs the body while the modal dialogs that it opens (message boxes) are closed unanswered.
  ''' </summary>
  Sub CloseDialogs(ByVal body As Action)
    Dim closer As New Timer With {.Interval = 300}
    AddHandler closer.Tick, Sub()
                              For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If frm.Modal Then frm.Close()
                              Next
                            End Sub
    closer.Start()
    Try
      body()
    Finally
      closer.Stop()
    End Try
  End Sub

  ''' <summary>
  ''' The main window, as the program opens it, once the start's autoset (TaValue 6.49 and a set
  ''' every 100 ms for about 5 s) is over.
  ''' </summary>
  Function MainForm() As ValviNex.Form1
    Dim frm As ValviNex.Form1 = ValviNex.My.MyProject.Forms.Form1
    If Not frm.Visible Then frm.Show()
    Pump(200)
    While frm.Timer_InitialAutoSet.Enabled
      Pump(100)
    End While
    Return frm
  End Function
End Module
