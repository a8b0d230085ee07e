Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The forms' default instances and the shared arrays belong to one UI thread, so every test runs
''' its body there, one at a time.
''' </summary>
Friend Module TestSupport
    Private ReadOnly jobs As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                For Each job In jobs.GetConsumingEnumerable()
                                    job()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>The program's default form instances, as its own code reaches them.</summary>
    Public ReadOnly Property Forms As Global.Freelander2_CAN_Sniffer.My.MyProject.MyForms
        Get
            Return Global.Freelander2_CAN_Sniffer.My.MyProject.Forms
        End Get
    End Property

    Public Sub OnUi(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            jobs.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Raises a form's private event handler as the control's event would.</summary>
    Public Sub Raise(form As Object, handler As String)
        form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form, EventArgs.Empty})
    End Sub

    ''' <summary>The message box that the program shows, if any.</summary>
    Public Function MessageBoxShown() As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name.Contains("MessageBox"))
    End Function

    Public Function Field(form As Object, name As String) As Object
        Return form.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>Raises a handler that shows File Open's dialog and answers that dialog as a user does:
    ''' types the path and presses Open, or presses Cancel where the path is Nothing.</summary>
    Public Sub RaiseAndAnswerOpenFile(form As Object, handler As String, chosenPath As String)
        Using user As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler user.Tick, Sub()
                                      Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "Open File Dialog")
                                      If dialog Is Nothing Then Exit Sub
                                      user.Stop()
                                      If chosenPath IsNot Nothing Then dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = chosenPath
                                      dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = If(chosenPath Is Nothing, "Cancel", "Open")).PerformClick()
                                  End Sub
            user.Start()
            Raise(form, handler)
        End Using
    End Sub

    ''' <summary>Stands in for File &gt; Open or a form's "..." button: the dialog's answer.</summary>
    Public Sub SetField(form As Object, name As String, value As Object)
        form.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, value)
    End Sub

    ''' <summary>Writes a log with the sniffer's header line to a new folder and returns its path.</summary>
    Public Function NewLog(fileName As String, ParamArray rows As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "can-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim logPath = Path.Combine(folder, fileName)
        File.WriteAllText(logPath, "Time Stamp,ID,Extended,Bus,LEN,D1,D2,D3,D4,D5,D6,D7,D8" & vbCrLf & String.Join(vbCrLf, rows) & vbCrLf)
        Return logPath
    End Function
End Module
