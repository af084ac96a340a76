Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program runs everything on its one UI thread (default form instances are per thread), so
''' every test body runs on one thread of its own here, with a fresh default Form1.
''' </summary>
Friend Module UI
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each a In work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs body on the UI thread with a new, shown Form1 that is also GenPulse.f1.</summary>
    Sub Run(body As Action(Of Form1))
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         _32xComm.My.MyProject.Forms.Form1 = Nothing
                         GenPulse.f1 = _32xComm.My.MyProject.Forms.Form1
                         GenPulse.f1.Show()
                         Application.DoEvents()
                         body(GenPulse.f1)
                     Catch ex As Exception
                         err = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>Lets the form's timers tick for the given time.</summary>
    Sub Pump(ms As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Function Item(menu As ToolStripMenuItem, text As String) As ToolStripItem
        Return menu.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = text)
    End Function

    Function Pages(f As Form1) As String()
        Return f.TabControl1.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray()
    End Function
End Module

Friend Module Helpers
    ''' <summary>Picks a port from the COM Port menu, then clicks a Connect menu item.</summary>
    Sub Connect(f As Form1, port As String, item As ToolStripMenuItem)
        UI.Item(f.ComMenu, port).PerformClick()
        item.PerformClick()
    End Sub

    ''' <summary>Calls a control's protected On... method, as the control does when the user acts.</summary>
    Function Raise(c As Control, method As String, e As EventArgs) As EventArgs
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Return e
    End Function

    ''' <summary>True when the box takes the key.</summary>
    Function Takes(box As Control, key As Char) As Boolean
        Return Not DirectCast(Raise(box, "OnKeyPress", New KeyPressEventArgs(key)), KeyPressEventArgs).Handled
    End Function

    Iterator Function All(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each grand In All(child)
                Yield grand
            Next
        Next
    End Function

    ''' <summary>How many dialogs AnswerDialogs has answered.</summary>
    Friend Answered As Integer

    ''' <summary>
    ''' Answers the program's dialogs as a user would: Yes (or OK) in a message box, and in a file
    ''' dialog the given file name, then Open.
    ''' </summary>
    Function AnswerDialogs(Optional file As String = Nothing) As Windows.Forms.Timer
        Answered = 0
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not TypeOf x Is Form1).ToList()
                                   Dim buttons = All(d).OfType(Of Button)().ToList()
                                   Dim name = All(d).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                   If name IsNot Nothing Then name.Text = file
                                   Dim answer = buttons.FirstOrDefault(Function(b) {"Yes", "OK", "Open"}.Contains(b.Text.Replace("&", "")))
                                   If answer IsNot Nothing Then
                                       answer.PerformClick()
                                       Answered += 1
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Sets controller registers through the program's own Modbus write.</summary>
    Sub SetRegisters(start As Integer, ParamArray values As Integer())
        Modbus.WriteMultipleRegisters(100, start, values.Length, Modbus.IntByte(values))
    End Sub
End Module

Friend Module SilentPorts
    ''' <summary>Runs body with a serial port on which nothing answers.</summary>
    Sub WithSilentPort(body As Action(Of String))
        Dim link = "/dev/ttyUSB9"
        Using silent = Diagnostics.Process.Start("socat", "pty,raw,echo=0,link=" & link & " EXEC:'sleep 60'")
            For i = 1 To 50
                If IO.File.Exists(link) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Try
                body(link)
            Finally
                silent.Kill()
                ' Killed at once, socat can't take its link away.
                IO.File.Delete(link)
            End Try
        End Using
    End Sub
End Module
