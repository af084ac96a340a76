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
