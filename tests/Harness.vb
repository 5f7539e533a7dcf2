Imports System.Collections.Concurrent
Imports System.Collections.Generic
Imports System.Threading

''' <summary>
''' Runs the program's forms on one thread, as the program does (its default form instances are
''' per thread), answers the dialogs that a job meets, and serves the module stand-in.
''' </summary>
Public Module Harness
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UiThread As Thread
    ''' <summary>Caption and text of each dialog answered, in order.</summary>
    Public ReadOnly Dialogs As New List(Of String)

    Public Sub OnUi(ByVal Job As Action)
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      For Each a As Action In Work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            UiThread.IsBackground = True
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         Job()
                     Catch ex As Exception
                         err = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Function DialogText(ByVal f As Form) As String
        Dim s As String = f.Text
        For Each fi As Reflection.FieldInfo In f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If fi.FieldType Is GetType(String) Then s &= " | " & CStr(fi.GetValue(f))
        Next
        Return s
    End Function

    ''' <summary>
    ''' While Job runs on the UI thread, each modal dialog that opens is answered by the next of
    ''' Answers, which gets the dialog.
    ''' </summary>
    Public Sub Answering(ByVal Job As Action, ByVal ParamArray Answers() As Action(Of Form))
        OnUi(Sub()
                 Dim pending As New Queue(Of Action(Of Form))(Answers)
                 Dim seen As New List(Of Form)
                 Dim tmr As New System.Windows.Forms.Timer With {.Interval = 150}
                 AddHandler tmr.Tick, Sub()
                                          For Each f As Form In Application.OpenForms
                                              If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) AndAlso pending.Count > 0 Then
                                                  seen.Add(f)
                                                  Dialogs.Add(DialogText(f))
                                                  pending.Dequeue()(f)
                                                  Exit For
                                              End If
                                          Next
                                      End Sub
                 tmr.Start()
                 Try
                     Job()
                 Finally
                     tmr.Dispose()
                 End Try
                 If pending.Count > 0 Then Throw New Xunit.Sdk.XunitException(pending.Count & " dialog(s) did not open after " & String.Join(" / ", Dialogs))
             End Sub)
    End Sub

    ''' <summary>Closes a dialog with the given result.</summary>
    Public Function Reply(ByVal Result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = Result
    End Function

    ''' <summary>Clicks the dialog's button that shows Text.</summary>
    Public Function Press(ByVal Text As String) As Action(Of Form)
        Return Sub(f)
                   For Each c As Control In f.Controls
                       If TypeOf c Is Button AndAlso c.Text = Text Then CType(c, Button).PerformClick() : Return
                   Next
                   Throw New Xunit.Sdk.XunitException("no button " & Text)
               End Sub
    End Function

    ''' <summary>Enters Path in a file dialog and accepts it.</summary>
    Public Function PickFile(ByVal Path As String) As Action(Of Form)
        Return Sub(f)
                   For Each c As Control In f.Controls
                       If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = Path
                   Next
                   For Each c As Control In f.Controls
                       If TypeOf c Is Button AndAlso (c.Text = "Save" OrElse c.Text = "Open") Then CType(c, Button).PerformClick()
                   Next
               End Sub
    End Function

    ''' <summary>Lets the UI thread run its timers for Ms milliseconds.</summary>
    Public Sub Pump(ByVal Ms As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < Ms
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Shows the program's main window, the default instance that its classes reach, with no
    ''' Initial.xml from an earlier test unless KeepInitial.
    ''' </summary>
    Public Function Start(Optional ByVal KeepInitial As Boolean = False) As Global.SC22.frmMain
        Dim main As Global.SC22.frmMain = Nothing
        OnUi(Sub()
                 If Not KeepInitial Then IO.File.Delete(IO.Path.Combine(Global.SC22.frmMain.GetAppPath(), "Initial.xml"))
                 Dialogs.Clear()
                 ' A test that failed may have left its window open.
                 If Global.SC22.My.MyProject.Forms.m_frmMain IsNot Nothing Then Global.SC22.My.MyProject.Forms.m_frmMain.Dispose()
                 main = Global.SC22.My.MyProject.Forms.frmMain
                 main.Show()
                 Application.DoEvents()
             End Sub)
        Return main
    End Function

    Public Sub Finish(ByVal Main As Global.SC22.frmMain)
        OnUi(Sub() Main.Close())
    End Sub

    ''' <summary>Connects by USB through the toolbar's port list, COM3 unless another is given.</summary>
    Public Sub ConnectUsb(ByVal Main As Global.SC22.frmMain, Optional ByVal Port As String = "COM3")
        OnUi(Sub()
                 Main.tspCmbPort.Text = Port
                 Main.ConnectButton.PerformClick()
                 Assert.True(Main.ConnectButton.Text = "Disconnect", Main.ToolStripStatusLabel3.Text)
             End Sub)
    End Sub
End Module

''' <summary>
''' The module stand-in (stubs/sc22-module) serving COM ports in the current folder, for one test.
''' </summary>
Public Class StandIn
    Implements IDisposable
    Private ReadOnly Proc As Process

    Public Sub New(Optional ByVal Args As String = "--usb 3 --rs485 4")
        ' Mono keeps the values of registry keys it has read, under the path as it was written:
        ' drop the port list as the program names it, so that the stand-in's ports are read anew.
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM", False)
        Dim stubs As String = IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(StandIn).Assembly.Location), "..", "..", "..", "..", "stubs"))
        Dim psi As New ProcessStartInfo("bash", stubs & "/sc22-module . " & Args)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Proc = Process.Start(psi)
        If Not Proc.StandardOutput.ReadLine().Contains("ready") Then Throw New Exception("stand-in did not start")
    End Sub

    ''' <summary>Stops the module (it answers nothing) or lets it go on.</summary>
    Public Sub Pause(ByVal Paused As Boolean)
        Process.Start("pkill", If(Paused, "-STOP", "-CONT") & " -P " & Proc.Id & " -f SC22Module").WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", "-TERM " & Proc.Id).WaitForExit()
        Proc.WaitForExit(5000)
    End Sub
End Class
