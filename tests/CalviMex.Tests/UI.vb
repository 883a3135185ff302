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
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If Not f.Modal Then Continue For
                                   Dim msg = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   seen.Add(f.Text & If(msg Is Nothing, "", ": " & CStr(msg.GetValue(f))))
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop() : t.Dispose()
        End Try
        Return seen
    End Function

    Friend Function OpenForm(ByVal name As String) As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = name)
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
