' Event handlers on the main form for the segment grid, saved work, the local TM, source-file
' locks, target rebuilds and persisted settings. Both grid handlers walk editString and the grid
' rows in step until they reach the -1 sentinel, using editIsSegment to pick out segment rows.
' Saving and resuming work go through MyTranslate with the path from
' GetSaveWorkFileFromFile(TextBox1.Text). ButtonResumeWork's red fore colour marks that such a
' file exists. Long-running handlers sit between myDisableObjects and myEnableObjects so the user
' cannot act while work runs.
Imports System.IO
Imports System.Threading
Imports System.Xml

Imports System.Windows.Forms

Partial Public Class InitForm
    Inherits System.Windows.Forms.Form

#Region "Functions"

    ''' <summary>
    ''' Expands everything: every row is made visible, and each segment row gets a down-arrow icon,
    ''' using the "m" variant when elements 0 and 1 of its mySegmentsLinks entry differ.
    ''' </summary>
    Private Sub ButtonAllUnGroup_Click(sender As Object, e As EventArgs) Handles ButtonAllUnGroup.Click
        Dim i As Integer = 0

        ' Row i of the grid corresponds to editString(i), so the loop depends on editString
        ' holding -1 after the last real row.
        While editString(i) <> -1

            Me.DataGridView1.Rows(i).Visible = True

            If editIsSegment(i) Then

                If ModuleDOS.mySegmentsLinks(editString(i))(0) <> ModuleDOS.mySegmentsLinks(editString(i))(1) Then
                    Me.DataGridView1.Rows(i).Cells(0).Value = My.Resources.bullet_arrow_downm
                Else
                    Me.DataGridView1.Rows(i).Cells(0).Value = My.Resources.bullet_arrow_down
                End If
            End If

            i += 1
        End While

    End Sub
    ''' <summary>
    ''' Collapses the grid: only segment rows stay visible, showing a right arrow chosen by the same
    ''' mySegmentsLinks comparison as the expand handler, and every other row is hidden.
    ''' </summary>
    Private Sub ButtonAllGroup_Click(sender As Object, e As EventArgs) Handles ButtonAllGroup.Click
        Dim i As Integer = 0

        While editString(i) <> -1

            If editIsSegment(i) Then

                Me.DataGridView1.Rows(i).Visible = True

                If editIsSegment(i) Then

                    If ModuleDOS.mySegmentsLinks(editString(i))(0) <> ModuleDOS.mySegmentsLinks(editString(i))(1) Then
                        Me.DataGridView1.Rows(i).Cells(0).Value = My.Resources.bullet_arrow_rightm
                    Else
                        Me.DataGridView1.Rows(i).Cells(0).Value = My.Resources.bullet_arrow_right
                    End If
                End If
            Else
                Me.DataGridView1.Rows(i).Visible = False
            End If

            i += 1
        End While
    End Sub

    Private Sub ComboBoxDefaultTM_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxDefaultTM.SelectedIndexChanged
        ' The index is saved straight away, so the choice survives a restart without any other
        ' save.
        My.Settings.DefaultTM = Me.ComboBoxDefaultTM.SelectedIndex
        My.Settings.Save()
    End Sub

    Private Sub ButtonSaveWork_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSaveWork.Click

        Call myDisableObjects()
        ' Controls are disabled and editString is saved before the overwrite prompt, so answering
        ' No must re-enable them before leaving.
        Call SaveeditString()

        If FileExists(GetSaveWorkFileFromFile(TextBox1.Text)) Then
            If MsgBox("Work previously saved, really save again ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                Call myEnableObjects()
                Exit Sub
            End If
        End If

        ' The resume handler reads WasPriorityLayout back after ResumeImprovementWork and applies
        ' it to the checkbox and settings.
        If Me.CheckBoxPriorityLayout.Checked = False Then
            ModuleDOS.WasPriorityLayout = False
        Else
            ModuleDOS.WasPriorityLayout = True
        End If

        ' Red marks that a save-work file exists, so it is set once the save has succeeded.
        If MyTranslate.SaveImprovementWork(GetSaveWorkFileFromFile(TextBox1.Text)) Then
            ButtonResumeWork.ForeColor = Color.Red
            Call myInfoMsgBox("Save Work Completed.")
        End If

        ' Runs whether or not the save succeeded, so the form is never left disabled.
        Call myEnableObjects()

    End Sub

    Private Sub ButtonResumeWork_Click(sender As System.Object, e As System.EventArgs) Handles ButtonResumeWork.Click

        ' The confirmation exits before myDisableObjects, so nothing is disabled on that path.
        If FileExists(GetSaveWorkFileFromFile(TextBox1.Text)) Then
            If MsgBox("Confirm Resume Work ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
            Call myDisableObjects()
            If MyTranslate.ResumeImprovementWork(GetSaveWorkFileFromFile(TextBox1.Text)) Then

                ' Recording the resumed file here is what lets ReBuildTarget accept it as the
                ' latest file.
                ModuleDOS.GLastFileName = Me.TextBox1.Text

                ' Takes the last three characters in lower case, e.g. "page.HTM" has length 8, so
                ' Mid starts at 6 and yields "htm".
                ModuleDOS.GTypeTranslation = LCase(Mid(ModuleDOS.GLastFileName, Len(ModuleDOS.GLastFileName) - 2, 3))
                ' Joins the two language codes with "_to_".
                ModuleDOS.GLastCouple = MyTranslate.GetBiletterLanguage("from") & "_to_" & MyTranslate.GetBiletterLanguage("to")

                Me.CheckBoxPriorityLayout.Checked = ModuleDOS.WasPriorityLayout
                My.Settings.PriorityLayout = ModuleDOS.WasPriorityLayout
                My.Settings.Save()

                If Me.CheckBoxPriorityLayout.Checked = False Then Me.CheckBoxPriorityLayout.CheckState = CheckState.Unchecked

                ' The No branch is empty, so the save file is kept and the button stays red; Yes
                ' deletes it and turns the button black.
                If MsgBox("Delete Previous SaveWork ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                Else
                    ButtonResumeWork.ForeColor = Color.Black
                    Kill(GetSaveWorkFileFromFile(TextBox1.Text))
                End If

                Call MyTranslate.SetStats()

                ' Each statistic is rounded to one decimal, e.g. 87.46 becomes "87.5%".
                Me.LabelStatEngine.Text = Math.Round(ModuleDOS.GStatengine, 1) & "%"
                Me.LabelStatCache.Text = Math.Round(ModuleDOS.GStatcache, 1) & "%"
                Me.LabelStatNumber.Text = Math.Round(ModuleDOS.GStatnumber, 1) & "%"
                Me.LabelStatTM.Text = Math.Round(ModuleDOS.GStattm, 1) & "%"

                ' Re-applies the grid filter to the resumed rows.
                Call FilterSegments()


            End If
        Else
            myInfoMsgBox("Nothing to Resume")
        End If

        ' Also reached on the "Nothing to Resume" path, where re-enabling is harmless.
        Call myEnableObjects()

    End Sub

    Private Sub ButtonResetLocalTM_Click(sender As System.Object, e As System.EventArgs) Handles ButtonResetLocalTM.Click

        If FileExists(GetLocalFileFromFile(TextBox1.Text)) Then
            If MsgBox("Confirm Reset Local TM", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
            Kill(GetLocalFileFromFile(TextBox1.Text))
            ' Deleting the local TM does not touch the save file, so the button colour is
            ' recomputed from whether that file still exists.
            ButtonResumeWork.ForeColor = If(FileExists(GetSaveWorkFileFromFile(TextBox1.Text)), Color.Red, Color.Black)
            myInfoMsgBox("Reset Local TM Completed.")
        End If

    End Sub

    Private Sub ButtonLockSource_Click(sender As System.Object, e As System.EventArgs) Handles ButtonLockSource.Click

        ' The lock state of the path in TextBox1 decides whether this click unlocks or locks.
        Dim myLock As New LockFile(TextBox1.Text)

        If myLock.IsLocked Then

            'Check Ownership 
            If myLock.UserLicense = GLicense Then 'Unlock File
                Try
                    If MsgBox("Confirm Unlock File (lock until " & myLock.LockUntil & ") ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                        Exit Sub
                    Else
                        myLock.UnLock()
                        ButtonLockSource.BackgroundImage = My.Resources.Unlock
                    End If
                Catch ex As Exception
                    myBugMsgBox("Unlock File Error : " & vbCrLf & vbCrLf & ex.Message)
                End Try

            Else 'Reset
                If MsgBox(myLock.LockMsgLock & vbCrLf & vbCrLf & "Unlock anyway ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Sub
                Else
                    Try
                        myLock.UnLock()
                        ButtonLockSource.BackgroundImage = My.Resources.Unlock
                    Catch ex As Exception
                        myBugMsgBox("Unlock File Error : " & vbCrLf & vbCrLf & ex.Message)
                    End Try

                End If
            End If

        Else
            ' Only files that TranslateDir.myIsTranslateFile accepts can be locked; any other file
            ' leaves silently.
            If Not TranslateDir.myIsTranslateFile(TextBox1.Text) Then Exit Sub
            Dim Lockform As New FormLock
            Lockform.ShowDialog()
            If Lockform.DialogResult = System.Windows.Forms.DialogResult.OK Then
                Try
                    myLock.LockUntil = Lockform.DateTimePickerLockUntil.Value.ToLongDateString   ' Mono empties Text once the dialog has closed
                    ' LockSince is the current UTC date as a long date string; all fields are
                    ' filled before Lock() is called.
                    myLock.LockSince = Date.UtcNow.ToLongDateString
                    myLock.UserLicense = GLicense
                    myLock.UserName = GetUserName()

                    myLock.Lock()
                    ButtonLockSource.BackgroundImage = My.Resources.Lock
                Catch ex As Exception
                    myBugMsgBox("Lock File Error : " & vbCrLf & vbCrLf & ex.Message)
                End Try
            End If
        End If

    End Sub

    Private Sub ReBuildTarget_Click(sender As System.Object, e As System.EventArgs) Handles ReBuildTarget.Click

        Call myDisableObjects()

        ' Filter and sort are reset to their first entries before the rebuild.
        Me.ComboBoxFilterType.SelectedIndex = 0
        Me.ComboBoxSortType.SelectedIndex = 0

        ' Only GLastFileName, which is set when work is resumed, may be rebuilt; the
        ' priority-layout choice saved for it is restored first.
        If TextBox1.Text = ModuleDOS.GLastFileName Then

            Me.CheckBoxPriorityLayout.Checked = GLastPriorityLayout
            My.Settings.PriorityLayout = GLastPriorityLayout

            If CheckBoxPriorityLayout.Checked = False Then Me.CheckBoxPriorityLayout.CheckState = CheckState.Unchecked

            MyTranslate.MyTranslation(ModuleDOS.GLastFileName, True)

            myInfoMsgBox("'" & ModuleDOS.GLastFileName & "' ReBuilt !")
        Else
            myInfoMsgBox("You can only rebuild latest translated or resumed file")
        End If

        Call myEnableObjects()

    End Sub

    Private Sub ButtonConsent_Click(sender As System.Object, e As System.EventArgs) Handles ButtonConsent.Click
        Dim myProcess As New Process
        ' With a URL as FileName, Process.Start opens it through the shell's default handler;
        ' Dispose frees only the Process object, not the started program.
        myProcess.StartInfo.FileName = My.Settings.MSConsentURL
        myProcess.Start()
        myProcess.Dispose()
    End Sub

    Private Sub XmlParamValidate_Click(sender As System.Object, e As System.EventArgs) Handles XmlParamValidate.Click

        ' Answering No discards the edits by reloading both text boxes from saved settings.
        If MsgBox("Confim Xml Parameters ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            With Me
                .XmlSegments.Text = My.Settings.XmlSegments
                .XmlFragments.Text = My.Settings.XmlFragments
            End With

            Exit Sub
        End If

        My.Settings.XmlSegments = Me.XmlSegments.Text
        My.Settings.XmlFragments = Me.XmlFragments.Text

        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Each Scroll handler copies its track bar's value into the matching label.
    ''' </summary>
    Private Sub MSpacketsize_Scroll(sender As System.Object, e As System.EventArgs) Handles MSpacketsize.Scroll
        MSpacketsizetextvalue.Text = MSpacketsize.Value.ToString
    End Sub

    Private Sub GoogleV2packetsize_Scroll(sender As System.Object, e As System.EventArgs) Handles GoogleV2packetsize.Scroll
        GoogleV2packetsizetextvalue.Text = GoogleV2packetsize.Value.ToString
    End Sub

    Private Sub GoogleWebpacketsize_Scroll(sender As System.Object, e As System.EventArgs) Handles GoogleWebpacketsize.Scroll
        GoogleWebpacketsizetextvalue.Text = GoogleWebpacketsize.Value.ToString
    End Sub


#End Region

End Class
