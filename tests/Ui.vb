Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on the one UI thread where the program's main form lives, and answers the
''' modal dialogs that a handler shows, keeping the text of each.
''' </summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly answers As New Queue(Of Func(Of Form, DialogResult))
    Private ReadOnly answered As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)
    Private uiThread As Thread

    ''' <summary>The main form, made and shown as the program makes it.</summary>
    Public ReadOnly Property Main As Global.WindowsApplication1.Form1
        Get
            Return Global.WindowsApplication1.My.MyProject.Forms.Form1
        End Get
    End Property

    Public Sub Run(ByVal body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(AddressOf Pump)
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
            ' Under the test host, Application.StartupPath is the host's folder, not the program's:
            ' the placeholder pictures the design page loads from there, and the help file, are put
            ' beside the host.
            For Each file As String In IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.jpg").Append(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "zsdyhelp.chm"))
                Dim there As String = IO.Path.Combine(Application.StartupPath, IO.Path.GetFileName(file))
                If Not IO.File.Exists(there) Then IO.File.Copy(file, there)
            Next
            Run(Sub()
                    Main.Show()
                    Application.DoEvents()
                End Sub)
        End If
        Dim err As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             answers.Clear()
                             answered.Clear()
                             Messages.Clear()
                             body()
                         Catch ex As Exception
                             err = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(60000) Then Throw New TimeoutException("the UI thread did not finish")
        End Using
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>The next modal dialog gets this answer; one not answered here gets OK.</summary>
    Public Sub Answer(ByVal reply As Func(Of Form, DialogResult))
        answers.Enqueue(reply)
    End Sub

    Public Sub Answer(ByVal reply As DialogResult)
        answers.Enqueue(Function(f) reply)
    End Sub

    Private ReadOnly tempDir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "zsdy-tests-" & Process.GetCurrentProcess().Id)).FullName

    ''' <summary>
    ''' A path in a folder of this test run's own: a file dialog lists the folder it opens in, and a
    ''' small one keeps that quick.
    ''' </summary>
    Public Function TempFile(ByVal name As String) As String
        Return IO.Path.Combine(tempDir, name)
    End Function

    ''' <summary>An answer to a file dialog: types the file's path and presses its Open or Save button.</summary>
    Public Function ChooseFile(ByVal path As String) As Func(Of Form, DialogResult)
        Return Function(f)
                   ' The dialog lists its folder in the background: let it finish first.
                   Dim shown As DateTime = DateTime.Now
                   While (DateTime.Now - shown).TotalMilliseconds < 500
                       Application.DoEvents()
                       Thread.Sleep(10)
                   End While
                   f.Controls.OfType(Of ComboBox).First(Function(b) b.GetType() Is GetType(ComboBox) AndAlso Not b.Text.Contains("*")).Text = path
                   Dim ok As Button = f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open")
                   GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ok, {EventArgs.Empty})
                   Return DialogResult.OK
               End Function
    End Function

    Private Sub Pump()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf AnswerModal
        timer.Start()
        For Each a As Action In work.GetConsumingEnumerable()
            a()
            Application.DoEvents()
        Next
    End Sub

    Private Sub AnswerModal(ByVal sender As Object, ByVal e As EventArgs)
        answered.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso answered.Add(f) Then
                Messages.Add(String.Join(" ", From fi In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                                               Where fi.FieldType Is GetType(String) Select CStr(fi.GetValue(f))))
                ' Answered outside the timer's tick, so that a dialog the answer opens gets its own.
                Dim reply As Func(Of Form, DialogResult) = If(answers.Count > 0, answers.Dequeue(), Function(x) DialogResult.OK)
                f.BeginInvoke(Sub() f.DialogResult = reply(f))
                Exit Sub
            End If
        Next
    End Sub
End Module
