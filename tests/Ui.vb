Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one thread, as the program does, and answers its modal message
''' boxes and file dialogs from a timer: a queued answer is "Yes", "No", "OK", "Cancel" or a
''' path to type into a file dialog.
''' </summary>
Public Module Ui
    ''' <summary>
    ''' Holds the text of every message box the ticker answered, in order. Start clears it, so
    ''' Last() is the latest message of the current test.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Each modal form shown takes one answer from here; when the queue is empty, a message box
    ''' gets OK and a file dialog gets Cancel.
    ''' </summary>
    Private ReadOnly Answers As New Queue(Of String)
    ''' <summary>
    ''' Holds the test bodies queued for the single UI thread, which takes them one at a time and
    ''' keeps waiting for more.
    ''' </summary>
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UiThread As Thread
    ''' <summary>
    ''' A Windows Forms timer ticks on its own thread only while messages are pumped, which here
    ''' happens inside the modal loops of message boxes and dialogs, exactly when answers are
    ''' needed.
    ''' </summary>
    Private WithEvents Ticker As System.Windows.Forms.Timer
    Private Failure As Exception

    ''' <summary>
    ''' The UI thread is created once, under the lock, and reused by every test. STA is required for
    ''' Windows Forms and its dialogs, and IsBackground lets the process exit while the thread still
    ''' waits.
    ''' </summary>
    Public Sub Run(ByVal body As Action)
        SyncLock Work
            If UiThread Is Nothing Then
                UiThread = New Thread(Sub()
                                          For Each a As Action In Work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.IsBackground = True
                UiThread.Start()
            End If
        End SyncLock
        Dim done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Try
                         Start()
                         body()
                     Catch ex As Exception
                         ' Only the first exception is kept, whether it comes from the body or
                         ' from Application.ThreadException.
                         If Failure Is Nothing Then Failure = ex
                     Finally
                         ' The list is copied with ToList because disposing a form removes it from
                         ' OpenForms; all forms are disposed so the next test starts with none
                         ' open.
                         For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                             f.Dispose()
                         Next
                         done.Set()
                     End Try
                 End Sub)
        ' The two-minute limit ends a run left waiting in a modal loop, and the messages so far go
        ' into the exception.
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException(String.Join(" | ", Messages))
        If Failure IsNot Nothing Then Throw New Exception(String.Join(" | ", Messages) & vbCrLf & Failure.ToString())
    End Sub

    Private Sub Start()
        ' The handler and timer are set up once, inside the first Run, so both belong to the UI
        ' thread.
        If Ticker Is Nothing Then
            AddHandler Application.ThreadException, Sub(s, e) If Failure Is Nothing Then Failure = e.Exception
            Ticker = New System.Windows.Forms.Timer With {.Interval = 30}
            Ticker.Start()
        End If
        Failure = Nothing
        Messages.Clear()
        Answers.Clear()
        ' Deleting the startup files makes each test begin as a first start.
        For Each tmp As String In {"RegSupMenu.tmp", "RegUFileA.tmp", "RegSuper.tmp"}
            File.Delete(Path.Combine(Application.StartupPath, tmp))
        Next
        ' The program's shared variables and UFileA are reset so that one test's data file and
        ' report don't carry over into the next.
        Fm = "" : Fcalc = "" : KdataChange = 0 : KindEval = 0
        Array.Clear(UFileA, 0, UFileA.Length)
    End Sub

    ''' <summary>
    ''' Answers must be queued before the click that opens the modal form, since the next tick may
    ''' take them.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray a() As String)
        For Each s As String In a
            Answers.Enqueue(s)
        Next
    End Sub

    ''' <summary>The open forms of a type; under Mono a form closed in its Load stays listed, disposed.</summary>
    Public Function Open(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T)().Where(Function(f) Not f.IsDisposed).ToList()
    End Function

    Public Function Find(Of T As Form)() As T
        ' Single throws when the form didn't open or more than one is open, which fails the test
        ' at that step.
        Return Open(Of T)().Single()
    End Function

    Private Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t = o.GetType()
        ' GetField with NonPublic and Instance skips private fields of base types, so the search
        ' walks up BaseType. A name found nowhere ends in a null type and an exception.
        While t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse f.IsDisposed Then Continue For
            Dim box = f.GetType().Name = "MessageBoxForm"
            ' The type name identifies a message box; any other modal form is handled as a file
            ' dialog.
            Dim a As String = If(Answers.Count > 0, Answers.Dequeue(), If(box, "OK", "Cancel"))
            If box Then
                Messages.Add(CStr(Field(f, "msgbox_text")))
                ' The answer must name a DialogResult member such as Yes or No, and setting
                ' DialogResult ends the modal loop.
                f.DialogResult = [Enum].Parse(GetType(DialogResult), a)
            Else
                ' Posted, so that a prompt the dialog opens is answered by a later tick.
                Dim d = Field(f, "owner")
                ' Any answer other than Cancel is a path, typed into the file-name box before the
                ' open/save button is clicked.
                If a <> "Cancel" Then CType(Field(d, "fileNameComboBox"), ComboBox).Text = a
                Dim b = CType(Field(d, If(a = "Cancel", "cancelButton", "openSaveButton")), Button)
                f.BeginInvoke(New MethodInvoker(AddressOf b.PerformClick))
            End If
        Next
    End Sub

    ''' <summary>Writes a data file in the layout DfileOutU writes; rows hold X then Y.</summary>
    Public Function DataFile(ByVal nx As Integer, ByVal rows As Single()()) As String
        ' Each call makes a new folder, so subfiles and reports written beside the data file never
        ' collide between tests.
        Dim dir = Path.Combine(Path.GetTempPath(), "regsuper_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim p = Path.Combine(dir, "data.dat")
        Using sw As New StreamWriter(p)
            sw.WriteLine("プログラム名,RegSuper")
            sw.WriteLine("試験データ")
            sw.WriteLine("説明変数(X)の数, " & nx)
            ' The Y count is the first row's length minus nx, so every row must match that length.
            sw.WriteLine("特性値(Y)の数, " & (rows(0).Length - nx))
            sw.WriteLine("データ組の数, " & rows.Length)
            sw.WriteLine("＜組番号＞")
            For i As Integer = 0 To rows.Length - 1
                ' Each row writes its 1-based number, then each Single with "R" and the invariant
                ' culture, so it reads back exactly with a dot decimal point; row 1 of
                ' RegressionTests.Rows starts "1, 1, 8, ...".
                sw.WriteLine((i + 1) & ", " & String.Join(", ", rows(i).Select(Function(v) v.ToString("R", Globalization.CultureInfo.InvariantCulture))))
            Next
        End Using
        Return p
    End Function

    ''' <summary>Opens the main menu as the program starts and reads a data file through it.</summary>
    Public Function OpenWith(ByVal data As String) As RegSupMenu
        Dim menu As New RegSupMenu()
        menu.Show()
        ' The path is queued first so the ticker types it into the file dialog that MenuFile0
        ' shows.
        Answer(data)
        menu.MenuFile0.PerformClick()
        Return menu
    End Function
End Module
