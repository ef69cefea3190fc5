Imports System.Threading

''' <summary>
''' Opens the main window as ModuleDOS.Main does and drives it on the test's thread.
''' </summary>
Module MainWindow

    Private myAnswer As Windows.Forms.Timer
    Public DialogsAnswered As Integer

    ''' <summary>
    ''' The window after its Load, that is behind the licence gate.
    ''' </summary>
    Public Function OpenMainWindow(ByVal myDir As String) As InitForm
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Settings.tempdir = myDir
        Settings.improvementdir = myDir & "TM/"
        Settings.Recentfiles = ""
        workinprogress = False
        wrkDeploy = New ComponentModel.BackgroundWorker
        myLicense = New License
        myKeyForm = New KeyForm
        myInitForm = New InitForm
        AnswerDialogs(DialogResult.Yes)
        myInitForm.Show()
        Application.DoEvents()
        Return myInitForm
    End Function

    ''' <summary>
    ''' The window in demo mode: the licence dialog's Cancel.
    ''' </summary>
    Public Function OpenDemoWindow(ByVal myDir As String) As InitForm
        OpenMainWindow(myDir)
        myLicense.Cancel.PerformClick()
        Application.DoEvents()
        Return myInitForm
    End Function

    ''' <summary>
    ''' Answers every message box and question shown from now on with the given result, and the
    ''' lock dialog with OK on tomorrow's date.
    ''' </summary>
    Private Sub AnswerDialogs(ByVal result As DialogResult)
        DialogsAnswered = 0
        myAnswer = New Windows.Forms.Timer With {.Interval = 100}
        AddHandler myAnswer.Tick, Sub()
                                      For Each myForm As Form In Application.OpenForms.Cast(Of Form).ToList
                                          If TypeOf myForm Is FormLock Then
                                              CType(myForm, FormLock).DateTimePickerLockUntil.Value = Date.Today.AddDays(1)
                                              myForm.DialogResult = DialogResult.OK
                                          ElseIf myForm.Modal Then
                                              myForm.DialogResult = result
                                              DialogsAnswered += 1
                                          End If
                                      Next
                                  End Sub
        myAnswer.Start()
    End Sub

    Public Sub WaitForWorker()
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While wrkDeploy.IsBusy
        Application.DoEvents()
    End Sub

    Public Sub CloseMainWindow()
        workinprogress = False
        For Each myForm As Form In Application.OpenForms.Cast(Of Form).ToList
            If myForm IsNot myInitForm Then myForm.Dispose()
        Next
        myLicense.Dispose()
        myInitForm.Dispose()
        Application.DoEvents()
        workinprogress = False
        myAnswer.Dispose()
    End Sub

    ''' <summary>
    ''' Translates a text file through the File box and Start.
    ''' </summary>
    Public Sub StartTranslation(ByVal myFile As String)
        myInitForm.TextBox1.Text = myFile
        myInitForm.ButtonStartEngine.PerformClick()
        WaitForWorker()
    End Sub

    ''' <summary>
    ''' Raises a control's event as Windows Forms does, through its protected method (OnCellDoubleClick, ProcessDialogKey).
    ''' </summary>
    Public Function Raise(ByVal myControl As Control, ByVal method As String, ByVal args As Object) As Object
        Return myControl.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(myControl, {args})
    End Function

    Public Function GridTexts(ByVal column As String) As List(Of String)
        Return myInitForm.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells(column).Value)).ToList
    End Function

End Module
