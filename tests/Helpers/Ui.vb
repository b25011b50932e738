Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs test bodies on the one thread that owns every form, and answers the message boxes, input
''' boxes and file dialogs that the program opens, from replies that a test gives beforehand.
''' A message box with Yes/No that no reply names is answered No; one with OK only, OK; a file
''' dialog that no reply names is cancelled. Every text shown is kept in Seen.
''' </summary>
Public Module Ui

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread
    Private ReadOnly replies As New List(Of KeyValuePair(Of String, Queue(Of Object)))
    Public ReadOnly Seen As New List(Of String)

    ''' <summary>
    ''' The program reaches the web only through the web stand-in, and keeps the temporary file of
    ''' its downloads in Temp; both are set before any test runs the program.
    ''' </summary>
    Sub New()
        Environment.SetEnvironmentVariable("http_proxy", "http://" & StandIn.WebAddress & ":8080/")
        Environment.SetEnvironmentVariable("Temp", Path.GetTempPath())
    End Sub

    ''' <summary>Runs body on the forms' thread and waits for it; its exception is rethrown.</summary>
    Public Sub Run(ByVal body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(AddressOf Pump)
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.IsBackground = True
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     done.Set()
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(8)) Then
            failure = New TimeoutException("the program did not finish")
            ' The stuck thread is ended, so that the next test gets a thread of its own.
            uiThread.Abort()
            uiThread = Nothing
        End If
        replies.Clear()
        If failure IsNot Nothing Then Throw New Exception(failure.Message & vbLf & "Dialogs seen:" & vbLf & String.Join(vbLf, Seen), failure)
        Seen.Clear()
    End Sub

    ''' <summary>The next dialogs whose text holds key get these replies in turn; the last one stays.</summary>
    Public Sub Reply(ByVal key As String, ByVal ParamArray values() As Object)
        replies.Add(New KeyValuePair(Of String, Queue(Of Object))(key, New Queue(Of Object)(values)))
    End Sub

    Private Sub Pump()
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 150}
        AddHandler timer.Tick, AddressOf AnswerOpenDialogs
        timer.Start()
        For Each action In work.GetConsumingEnumerable()
            action()
        Next
    End Sub

    Private Function Texts(ByVal form As Form) As String
        Dim all As String = form.Text
        For Each f In form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            If f.FieldType Is GetType(String) Then all &= " " & CStr(f.GetValue(form))
        Next
        For Each c As Control In AllControls(form)
            If TypeOf c Is Label Then all &= " " & c.Text
        Next
        Return all
    End Function

    Private Function AllControls(ByVal parent As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each c As Control In parent.Controls
            list.Add(c)
            list.AddRange(AllControls(c))
        Next
        Return list
    End Function

    Private Function Answer(ByVal text As String) As Object
        For Each r In replies
            If text.Contains(r.Key) Then
                Return If(r.Value.Count > 1, r.Value.Dequeue(), r.Value.Peek())
            End If
        Next
        Return Nothing
    End Function

    Private ReadOnly answered As New Dictionary(Of Form, Date)
    Private Sub AnswerOpenDialogs(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' A dialog's form may be shown again later (a file dialog keeps its form), so it is
            ' answered again once it has been hidden, or when an answer did not close it.
            For Each f In answered.Keys.ToList()
                If f.IsDisposed OrElse Not f.Visible OrElse Date.Now - answered(f) > TimeSpan.FromSeconds(2) Then answered.Remove(f)
            Next
            For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If Not form.Modal OrElse Not form.Visible OrElse answered.ContainsKey(form) Then Continue For
                answered(form) = Date.Now
                Dim kind As String = form.GetType().FullName
                Dim text As String = Texts(form)
                Seen.Add(text)
                Dim reply As Object = Answer(text)
                If kind.StartsWith("miniuboot_instalator.") Then
                    ' A window of the program's own, opened modally: closed only when a reply names it.
                    If reply IsNot Nothing Then form.DialogResult = DialogResult.Cancel
                    Continue For
                End If
                Dim buttons = AllControls(form).OfType(Of Button)().ToList()
                Dim boxes = AllControls(form).Where(Function(c) TypeOf c Is TextBox OrElse (c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).ToList()
                If kind.Contains("MessageBox") Then
                    Dim wanted As String = If(reply IsNot Nothing, CType(reply, DialogResult), DialogResult.No).ToString()
                    Dim b = buttons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = wanted)
                    If b Is Nothing Then b = buttons.Single(Function(x) x.Text.Replace("&", "") = "OK")
                    b.PerformClick()
                ElseIf reply IsNot Nothing AndAlso boxes.Count > 0 Then
                    boxes.Last().Text = CStr(reply)
                    Dim ok = buttons.FirstOrDefault(Function(x) x.DialogResult = DialogResult.OK OrElse x.Text.Replace("&", "") = "OK" OrElse x.Text.Replace("&", "") = "Open" OrElse x.Text.Replace("&", "") = "Save")
                    ok.PerformClick()
                Else
                    form.DialogResult = DialogResult.Cancel
                End If
            Next
        Catch ex As Exception
            Seen.Add("answerer: " & ex.ToString())
        End Try
    End Sub

End Module
