Imports System.Runtime.ExceptionServices
Imports System.Threading

' The program keeps its state in module fields, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: runs a test body on a thread of its own, as the program's UI thread, and answers
''' the message boxes and dialogs that the program opens while a call runs.
''' </summary>
Friend Module Ui

    ''' <summary>Runs body on a new STA thread and rethrows what it threw.</summary>
    Friend Sub Run(body As Action)
        Dim err As ExceptionDispatchInfo = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    err = ExceptionDispatchInfo.Capture(ex)
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>
    ''' Calls act; each message box it shows is answered with the next of answers (OK once they
    ''' run out), and each other form that it opens is handed to other (closed when other is
    ''' Nothing). Returns the texts of the message boxes in the order shown.
    ''' </summary>
    Friend Function Answer(act As Action, other As Action(Of Form), ParamArray answers() As DialogResult) As List(Of String)
        Dim shown As New List(Of String)
        Dim queue As New Queue(Of DialogResult)(answers)
        Dim seen As New HashSet(Of Form)
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If known.Contains(f) OrElse seen.Contains(f) OrElse Not f.Visible Then Continue For
                    seen.Add(f)
                    If f.GetType().Name = "MessageBoxForm" Then
                        shown.Add(MessageText(f))
                        f.DialogResult = If(queue.Count > 0, queue.Dequeue(), DialogResult.OK)
                    ElseIf other IsNot Nothing Then
                        other(f)
                    Else
                        f.Close()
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
        Return shown
    End Function

    ''' <summary>Same as Answer, with every other form closed.</summary>
    Friend Function Answer(act As Action, ParamArray answers() As DialogResult) As List(Of String)
        Return Answer(act, Nothing, answers)
    End Function

    Private Function MessageText(f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return CStr(fld.GetValue(f))
    End Function

    ''' <summary>Calls a private member (an event handler) of obj by name.</summary>
    Friend Function CallPrivate(obj As Object, name As String, ParamArray args() As Object) As Object
        Dim m = obj.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        Try
            Return m.Invoke(obj, args)
        Catch ex As Reflection.TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ''' <summary>Reads a private field of obj.</summary>
    Friend Function Field(obj As Object, name As String) As Object
        Return obj.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>Writes records to a table of the data folder with FilePut, from record 1 on.</summary>
    Friend Sub Put(table As String, ParamArray records() As ValueType)
        Dim no = FreeFile()
        FileOpen(no, exfolder & table, OpenMode.Random, , , Len(CObj(records(0))))
        For i = 0 To records.Length - 1
            FilePut(no, records(i), i + 1)
        Next
        FileClose(no)
    End Sub

    ''' <summary>Points the program's data folder at a new empty folder and creates its tables.</summary>
    Friend Function NewDataFolder() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "miverel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        exfolder = dir & file_dir
        file_umu_chk_task()
        file_umu_chk_staff()
        file_umu_chk_grup()
        file_umu_chk_job()
        file_umu_chk_init()
        Return exfolder
    End Function
End Module
