' Helpers for driving the program's own forms in the tests: the main window as My.Forms holds it,
' and modal dialogs closed by a timer so that a test can go on past them.
Imports CalviMex

Friend Module UI

    ''' <summary>frmDocument, the start form, shown as the program shows it.</summary>
    Friend Function Doc() As frmDocument
        Dim f = CalviMex.My.MyProject.Forms.frmDocument
        If Not f.Visible Then f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Runs an action; every modal form that opens meanwhile is closed and recorded as
    ''' "caption: message" (the message of a message box; other dialogs give their caption alone).</summary>
    Friend Function CloseDialogs(ByVal action As Action) As List(Of String)
        Return Answer(action, Nothing)
    End Function

    ''' <summary>Runs an action; each modal form that opens meanwhile is recorded as "caption: message", handed
    ''' to answerForm (True = it was dealt with) and otherwise closed. Only the topmost dialog is answered, after
    ''' the timer's tick returns, so a dialog that the answer opens is seen by the next tick.</summary>
    Friend Function Answer(ByVal action As Action, ByVal answerForm As Func(Of Form, Boolean)) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim modals = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                               If modals.Count = 0 OrElse handled.Contains(modals.Last()) Then Return
                               Dim d = modals.Last()
                               handled.Add(d)
                               Dim msg = d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                               seen.Add(d.Text & If(msg Is Nothing, "", ": " & CStr(msg.GetValue(d))))
                               d.BeginInvoke(New Action(Sub()
                                                            Dim dealt = False
                                                            Try
                                                                dealt = answerForm IsNot Nothing AndAlso answerForm(d)
                                                            Catch ex As Exception
                                                                seen.Add(ex.Message)
                                                            End Try
                                                            If Not dealt Then d.Close()
                                                        End Sub))
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop() : t.Dispose()
            ' A closed dialog left undisposed still names its owner, and Mono's finalizer fails on that at exit.
            For Each d In handled.Where(Function(x) Not x.IsDisposed)
                d.Owner = Nothing
            Next
        End Try
        Return seen
    End Function

    ''' <summary>Clicks the button of a message box or dialog whose text (without the accelerator) is one of these.</summary>
    Friend Function ClickButton(ByVal f As Form, ParamArray texts() As String) As Boolean
        Dim b = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(x) texts.Contains(x.Text.Replace("&", "")))
        If b Is Nothing Then Return False
        b.PerformClick()
        Return True
    End Function

    ''' <summary>Types a path into a file dialog's name box and presses its Open/Save button, as a user does.</summary>
    Friend Function TypeFile(ByVal f As Form, ByVal fileName As String) As Boolean
        Dim box = AllControls(f).OfType(Of ComboBox)().FirstOrDefault(Function(x) x.DropDownStyle = ComboBoxStyle.DropDown)
        If box Is Nothing Then Return False
        box.Text = fileName
        Return ClickButton(f, "Open", "Save")
    End Function

    ''' <summary>Answer, with this file typed into each file dialog the action opens.</summary>
    Friend Function TypeIn(ByVal file As String, ByVal action As Action) As List(Of String)
        Return Answer(action, Function(d) TypeFile(d, file))
    End Function

    ''' <summary>Writes these lines (CRLF) to a file in a folder of the temp directory; returns its path.</summary>
    Friend Function TempFile(ByVal folder As String, ByVal name As String, ParamArray lines() As String) As String
        Dim dir = Path.Combine(Path.GetTempPath(), folder)
        Directory.CreateDirectory(dir)
        Dim p = Path.Combine(dir, name)
        File.WriteAllText(p, String.Join(vbCrLf, lines) & vbCrLf)
        Return p
    End Function

    Friend Function OpenForm(ByVal name As String) As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = name)
    End Function

    ''' <summary>Runs a command method of the plug-in (as the host does) and returns the IxvoRia form it opened.</summary>
    Friend Function PlugIn(ByVal run As Action, ByVal form As String) As Form
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        CloseDialogs(run)
        Pump()
        Return Application.OpenForms.Cast(Of Form)().Except(before).First(Function(f) f.GetType().Name = form)
    End Function

    ''' <summary>A control or field of a form (a Friend one too), by name.</summary>
    Friend Function Ctl(ByVal o As Object, ByVal name As String) As Object
        Const flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic
        Dim p = o.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return p.GetValue(o)
        Return o.GetType().GetField(name, flags).GetValue(o)
    End Function

    ''' <summary>Opens a form by its menu item on frmDocument.</summary>
    Friend Function ByMenu(ByVal item As ToolStripItem, ByVal name As String) As Form
        CloseDialogs(Sub() item.PerformClick())
        Pump()
        Return OpenForm(name)
    End Function

    ''' <summary>A menu or toolbar item of frmDocument, by name.</summary>
    Friend Function Menu(ByVal name As String) As ToolStripItem
        Return Ctl(Doc(), name)
    End Function

    ''' <summary>Every control inside c, at any depth.</summary>
    Friend Function AllControls(ByVal c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each x As Control In c.Controls
            l.Add(x) : l.AddRange(AllControls(x))
        Next
        Return l
    End Function

    ''' <summary>Clicks a button as a user does: the tab pages it sits on are brought to the front first.</summary>
    Friend Sub Press(ByVal b As Button)
        Dim c As Control = b
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        Pump(2)
        b.PerformClick()
    End Sub

    ''' <summary>Closes a form a test opened, if it is still open.</summary>
    Friend Sub Done(ByVal f As Form)
        If f IsNot Nothing AndAlso Not f.IsDisposed Then f.Close()
        Pump()
    End Sub

    Friend Sub Pump(Optional ByVal times As Integer = 5)
        For i = 1 To times : Application.DoEvents() : Next
    End Sub

End Module

' The IxvoRia example host, run as its users run it: command names and prompt answers on standard input.
Friend Module Host

    ''' <summary>Runs IxvoRiaHost.exe with these input lines; returns all it printed.</summary>
    Friend Function RunHost(ParamArray lines() As String) As String
        Dim dir = Path.GetDirectoryName(GetType(Host).Assembly.Location)
        Dim psi As New Diagnostics.ProcessStartInfo("mono", """" & Path.Combine(dir, "IxvoRiaHost.exe") & """") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .WorkingDirectory = dir}
        Using p = Diagnostics.Process.Start(psi)
            Dim output = p.StandardOutput.ReadToEndAsync()
            p.StandardInput.Write(String.Join(vbLf, lines) & vbLf)
            p.StandardInput.Close()
            If Not p.WaitForExit(60000) Then p.Kill()
            Return output.Result
        End Using
    End Function

End Module
