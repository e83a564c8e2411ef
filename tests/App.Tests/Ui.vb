Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies on one UI thread with a message loop, where the forms' default instances
''' live, and answers the modal message boxes and dialogs that the code opens.
''' </summary>
Public Module Ui
    Private Host As Control
    Private ReadOnly Ready As New ManualResetEvent(False)
    ''' <summary>Title and text of every modal form that Answer closed, in order.</summary>
    Public ReadOnly Seen As New List(Of String)

    Public Sub Run(ByVal body As Action)
        If Host Is Nothing Then
            Dim t As New Thread(Sub()
                                    Host = New Control()
                                    Host.CreateControl()
                                    Ready.Set()
                                    Application.Run()
                                End Sub)
            t.SetApartmentState(ApartmentState.STA)
            t.IsBackground = True
            t.Start()
            Ready.WaitOne()
        End If
        Dim err As Exception = Nothing
        Dim done = Host.BeginInvoke(New MethodInvoker(Sub()
                                                          Try
                                                              body()
                                                          Catch ex As Exception
                                                              err = ex
                                                          End Try
                                                      End Sub))
        If Not done.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(CDbl(If(Environment.GetEnvironmentVariable("UI_TIMEOUT"), "120")))) Then Throw New TimeoutException("the UI did not return; an unanswered dialog?")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Public Function NewFolder() As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "apptest_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Fresh program state in a working folder (a new empty one by default): the forms are
    ''' disposed so the next use makes new default instances, and the main window is shown as at
    ''' start.
    ''' </summary>
    Public Function Start(Optional ByVal folder As String = Nothing) As String
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            f.Dispose()
        Next
        My.Forms.Form1 = Nothing
        My.Forms.オプション = Nothing
        My.Forms.ファイル名変更 = Nothing
        Seen.Clear()
        If folder Is Nothing Then folder = NewFolder()
        Environment.CurrentDirectory = folder
        Form1.Show()
        Application.DoEvents()
        Return folder
    End Function

    ''' <summary>Start in a new folder whose Settings.txt holds the tooltip flag and the member limit.</summary>
    Public Sub StartWithSettings(ByVal toolTip As Boolean, ByVal memberMax As Integer)
        Dim folder = NewFolder()
        IO.File.WriteAllLines(IO.Path.Combine(folder, "Settings.txt"), {"[TOOL_TIP]", toolTip.ToString(), "[MEMBER_MAX]", memberMax.ToString()})
        Start(folder)
    End Sub

    ''' <summary>
    ''' Runs act; each modal form that opens meanwhile is recorded in Seen (title, then its text)
    ''' and answered with the next response: a DialogResult that closes it, or an Action(Of Form)
    ''' that works it as a user would (OK when the responses run out).
    ''' </summary>
    Public Sub Answer(ByVal act As Action, ByVal ParamArray responses() As Object)
        Dim queue As New Queue(Of Object)(responses)
        Dim before As New HashSet(Of Form)(Working)
        Dim err As Exception = Nothing
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                       If f.Modal AndAlso f.Visible AndAlso Not before.Contains(f) Then
                                           before.Add(f)
                                           Seen.Add(f.Text & "|" & String.Join("|", AllText(f).Where(Function(t) t <> f.Text)))
                                           Dim r = If(queue.Count > 0, queue.Dequeue(), DialogResult.OK)
                                           If TypeOf r Is DialogResult Then
                                               f.DialogResult = CType(r, DialogResult)
                                               Exit For
                                           End If
                                           Working.Add(f)
                                           Try
                                               CType(r, Action(Of Form))(f)
                                           Catch ex As Exception
                                               err = ex
                                           Finally
                                               Working.Remove(f)
                                           End Try
                                           If f.Visible Then f.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            act()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>The modal forms that a response is working in now.</summary>
    Private ReadOnly Working As New HashSet(Of Form)

    ''' <summary>A mouse click on a control that has no PerformClick.</summary>
    Public Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The text a modal form shows: its labels, or the message that a message box keeps.</summary>
    Private Iterator Function AllText(ByVal c As Control) As IEnumerable(Of String)
        If TypeOf c Is Form Then
            For Each fi In c.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                If fi.FieldType Is GetType(String) AndAlso fi.GetValue(c) IsNot Nothing Then Yield CStr(fi.GetValue(c))
            Next
        End If
        For Each child As Control In c.Controls
            If TypeOf child Is Label Then Yield child.Text
            For Each s In AllText(child)
                Yield s
            Next
        Next
    End Function

    ''' <summary>Presses the button of a dialog whose text is the given one (the platform's own dialogs).</summary>
    Public Sub Press(ByVal dialog As Form, ByVal text As String)
        Descendants(dialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    Public Iterator Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each d In Descendants(child)
                Yield d
            Next
        Next
    End Function

    Public Function Items(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function
End Module
