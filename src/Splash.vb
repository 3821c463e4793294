''' <summary>
''' On load, the splash form asks for the license agreement unless a stored setting says "Agreed",
''' reads the install date (calling RunOnce and retrying if the read fails), and warns on small
''' screens. It then lets a stored activation value that matches a fixed string skip the trial
''' checks, or else applies a 30-day trial counted from the install date and offers the RegKey
''' dialog. If no End statement ran, a 3-second timer then shows Module1.MainEditor and hides the
''' splash.
''' </summary>
Public Class Splash

    ' Play a sound file with given path.
    Sub PlaySound(ByVal FileName As String)
        ' Any exception from sndPlaySound is swallowed, so a missing or unplayable file does not
        ' reach the caller.
        Try
            sndPlaySound(FileName, 0)
        Catch
        End Try
    End Sub
    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any value other than "Agreed", or a failed read, shows the LicenseAgreement dialog
        ' modally before loading continues.
        Try
            Dim regstringp As String
            regstringp = GetSetting("LA")
            If regstringp = "Agreed" Then
            Else
                Dim l As New LicenseAgreement
                l.ShowDialog()
            End If

        Catch
            Dim l As New LicenseAgreement
            l.ShowDialog()
        End Try

        Dim installdate As Date
        Try
            ' If the install date cannot be read or converted to Date, RunOnce is called and the
            ' read is retried once; a second failure is not caught here.
            installdate = GetSetting("InstDate")
        Catch
            RunOnce()
            installdate = GetSetting("InstDate")
        End Try

        Dim regstring As String
        Try
            ' A failed read leaves regstring as Nothing, which never equals the fixed value
            ' checked below, so the trial path runs.
            regstring = GetSetting("ACT")
        Catch
        End Try

        Dim bounds = Windows.Forms.Screen.PrimaryScreen.WorkingArea


        ' The prompt appears only when the width is below 1280 and the height is below 960, so a
        ' 1024 x 1080 working area gets no warning; answering No ends the application at once.
        If bounds.Width < 1280 Then
            If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height < 960 Then
                Dim p As DialogResult
                p = MsgBox("Page Wunder was designed to work in higher screen resolution modes, please adjust your screen resolution to be at least 1280 x 960 for the best resutls. Would you like to continue anway", MsgBoxStyle.YesNo, "Screen Resolution Issue!")

                If p = Windows.Forms.DialogResult.No Then
                    End
                End If
            End If
        End If

        Dim CurrentDate As Date = Date.Today
        Dim InstallDay As Date = installdate
        ' ts.Days counts whole days since the install date, so an install 10 days ago gives 10,
        ' shown below as day 11.
        Dim ts As TimeSpan = CurrentDate.Subtract(InstallDay)
        If regstring = "000111GX2G" Then

        Else
            ' When the trial has expired, declining the key prompt, or leaving the RegKey dialog
            ' without OK, ends the application.
            If ts.Days > 30 Then
                Dim result As DialogResult
                result = MsgBox("Your 30 day trial is over, if you are still interested in using Page Wunder please visit http://www.site-builder.example and obtain the registration key to activate it. Would you like to goto www.site-builder.example now?", MsgBoxStyle.YesNo, "Trial Period Expired")
                If result = Windows.Forms.DialogResult.Yes Then
                    Process.Start("iexplore.exe", "http://www.site-builder.example")

                End If
                Dim d As DialogResult
                d = MsgBox("Do you have a registration key to enter? You must have an active connection to the internet.", MsgBoxStyle.YesNo, "Go Retail!")

                If d = Windows.Forms.DialogResult.Yes Then
                    Dim r As New RegKey
                    If RegKey.ShowDialog() <> Windows.Forms.DialogResult.OK Then End
                Else
                    End
                End If
            Else
                MsgBox("This is day " & ts.Days + 1 & " of Your 30 day trial period. Please Visit http://www.site-builder.example to obtain the registration key to activate the product and use Page Wunder as long as you want.")
                Dim d As DialogResult
                d = MsgBox("Do you have a registration key to enter? You must have an active connection to the internet.", MsgBoxStyle.YesNo, "Go Retail!")

                If d = Windows.Forms.DialogResult.Yes Then
                    Dim r As New RegKey
                    ' During the trial, entering a key is optional and the dialog's result is
                    ' ignored.
                    RegKey.ShowDialog()
                End If
            End If
        End If

        Timer1.Interval = 3000
        Timer1.Start()

    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Splash_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub Splash_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.TopMost = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Module1.MainEditor.Show()
        ' Stopping the timer makes this tick run once; the splash is hidden, not closed, so the
        ' form object stays alive.
        Timer1.Stop()
        Me.Hide()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub Ralvorix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ralvorix.Click

    End Sub
End Class
