Imports System.Collections.Concurrent
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one long-lived thread, so the program's default form instances (which are per
''' thread) and its windows are shared by every test, as they are in the running program.
''' </summary>
Public Module UI
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread
    Private escaped As Exception

    Public Sub Run(action As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      ' An exception that escapes an event handler ends the program; here it fails the test.
                                      AddHandler Application.ThreadException, Sub(sender, e) escaped = e.Exception
                                      For Each job In work.GetConsumingEnumerable()
                                          job()
                                      Next
                                  End Sub)
            uiThread.IsBackground = True
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             escaped = Nothing
                             Answering(action)
                             Pump()
                             If escaped IsNot Nothing Then Throw escaped
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Friend ReadOnly Property Forms As EventViewer.My.MyProject.MyForms
        Get
            Return EventViewer.My.MyProject.Forms
        End Get
    End Property

    Public Sub Pump(Optional times As Integer = 5)
        For i = 1 To times
            Application.DoEvents()
            Thread.Sleep(10)
        Next
    End Sub

    Private ReadOnly handled As New HashSet(Of Form)
    Private responder As Action(Of Form) = Sub(f) Click(f, "OK")
    Private seenNow As New List(Of String)
    Private watcher As Windows.Forms.Timer

    ''' <summary>
    ''' Runs the action while answering each modal window it opens (message boxes, file dialogs)
    ''' with respond (default: its OK button); returns the text of every modal window seen. Outside
    ''' this, a modal window is answered with OK so that no test waits for a person.
    ''' </summary>
    Public Function Answering(action As Action, Optional respond As Action(Of Form) = Nothing) As List(Of String)
        If watcher Is Nothing Then
            watcher = New Windows.Forms.Timer With {.Interval = 100}
            AddHandler watcher.Tick, Sub()
                                         For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                             If f.Modal AndAlso f.Visible AndAlso handled.Add(f) Then
                                                 seenNow.Add(Texts(f))
                                                 responder(f)
                                             End If
                                         Next
                                     End Sub
            watcher.Start()
        End If
        Dim oldResponder = responder, oldSeen = seenNow
        Dim seen As New List(Of String)
        responder = If(respond, Sub(f As Form) Click(f, "OK"))
        seenNow = seen
        Try
            action()
        Finally
            responder = oldResponder
            seenNow = oldSeen
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' A window's caption and the strings it holds (a message box keeps its message in a field).
    ''' </summary>
    Public Function Texts(f As Form) As String
        Dim result As String = f.Text
        Dim t As Type = f.GetType()
        Do While t IsNot GetType(Form)
            For Each field In t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
                If field.FieldType Is GetType(String) Then result &= " | " & CStr(field.GetValue(f))
            Next
            t = t.BaseType
        Loop
        Return result
    End Function

    ''' <summary>
    ''' Clicks the button of the window whose text (without its "&amp;") is given, or closes the
    ''' window when it has none.
    ''' </summary>
    Public Sub Click(f As Form, text As String)
        Dim button As Button = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = text)
        If button Is Nothing Then f.Close() Else button.PerformClick()
    End Sub

    Public Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).LastOrDefault()
    End Function

    Public Sub CloseAll(Of T As Form)()
        For Each f In Application.OpenForms.OfType(Of T).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Raises a control's event the way a person's action does, through its protected On method
    ''' (e.g. "OnScroll", "OnKeyDown", "OnDoubleClick", "OnMouseUp").
    ''' </summary>
    Public Sub Raise(target As Object, method As String, Optional args As EventArgs = Nothing)
        Dim m = target.GetType().GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).First(Function(x) x.Name = method AndAlso x.GetParameters().Length = 1)
        m.Invoke(target, {If(args, EventArgs.Empty)})
        Pump()
    End Sub

    ''' <summary>
    ''' Opens a row menu over the list (raising its Opening handler) and clicks one of its items.
    ''' </summary>
    Public Sub ClickRowMenu(menu As ContextMenuStrip, list As Control, menuItem As ToolStripItem)
        menu.Show(list, New Point(20, 40))
        Pump()
        menuItem.PerformClick()
        menu.Close()
        Pump()
    End Sub
End Module
