' A Windows Forms editor for .v25 save files that first requires an online login. Login posts the
' username and an MD5 hash of the password to the address in the LoginAddress app setting, then
' matches the reply against per-user status codes to set the group label and panels.
' OkButton_Click enables opening only when that login fills UsernameLabel; each failed attempt
' adds a strike. After a file is opened, FilePath is shared by the handlers, and saving must run
' WriteFile, then WriteChecksum, then ReadChecksum, so the stored CRC-32 covers the edited bytes
' and the label shows the new value.
Imports PackageIO

Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Both credential files live under the folder the executable starts from.
        Dim ProgramPath As String = Application.StartupPath

        ' Id_.txt is rewritten by Login after every reply it parses, so the last username entered
        ' comes back here; Pw_.txt is only read. ReadAllText keeps any trailing newline, which
        ' then becomes part of the text box value.
        If System.IO.File.Exists(ProgramPath & "\Config\Clans\Id_.txt") Then
            UsernameTextBox.Text = System.IO.File.ReadAllText(ProgramPath & "\Config\Clans\Id_.txt")
        End If

        If System.IO.File.Exists(ProgramPath & "\Config\Clans\Pw_.txt") Then
            PasswordTextBox.Text = System.IO.File.ReadAllText(ProgramPath & "\Config\Clans\Pw_.txt")
        End If

    End Sub

    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click

        ' Login returns a Boolean typed as Object, and If converts it. False also covers network
        ' errors and replies with no matching code, so those count as strikes too.
        If Login(UsernameTextBox.Text, PasswordTextBox.Text) Then
            ' Processes pending window messages so the panel and label changes made inside Login
            ' are shown before the button state is set.
            Application.DoEvents()

            ' Login copies the username into UsernameLabel in every success branch, so an empty
            ' label here means the username box was empty. For example, a blank username yields a
            ' label of "" and Open stays disabled.
            If UsernameLabel.Text = "" Then
                OpenButton.Enabled = False
            Else
                OpenButton.Enabled = True
            End If

        Else
            MsgBox("Admin Access was not found")
            Dim Strike_Process, Last_Strike_Process As Process
            ' With loose typing the label text is converted to a number, incremented and stored
            ' back, so "1" becomes "2". Text that is not numeric would throw here.
            StrikesLabel.Text += 1

            ' The comparisons are numeric as well. Only the counts 2, 4 and 5 trigger anything,
            ' and at 5 the program ends.
            If StrikesLabel.Text = 2 Then
                StrikesLabel.ForeColor = Color.Red
                MsgBox("User: " & UsernameTextBox.Text & " Reached their second strike. Join my Discord to help me find this person. Copy ID to clipboard?")
                Strike_Process = New Process()
                Strike_Process.StartInfo.FileName = "https://community.example/strikes"
                Strike_Process.Start()
            ElseIf StrikesLabel.Text = 4 Then
                StrikesLabel.ForeColor = Color.DarkRed
                MsgBox("User: " & UsernameTextBox.Text & " Reached their fourth strike. Join my Discord to help me find this person. Unique Id Listed Below. Has Been Copied To Clipboard")
            ElseIf StrikesLabel.Text = 5 Then
                StrikesLabel.ForeColor = Color.Black
                MsgBox("User: " & UsernameTextBox.Text & " Reached their fifth strike. This person has become a target for EDF2025 Community Mother Ship. Unique Id Listed Below. Has Been Copied To Clipboard")
                Last_Strike_Process = New Process()
                Last_Strike_Process.StartInfo.FileName = "https://community.example/strikes"
                Last_Strike_Process.Start()
                End
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets the form's labels and panels as a side effect and returns True only for the status
    ''' codes handled in the branches from 006 onward. Codes 001 to 005 and 011 show a message and
    ''' end the program instead of returning.
    ''' </summary>
    Public Function Login(ByVal Username As String, ByVal Password As String) As Object

        ' Only the hash is sent; the plain password never leaves this method.
        Password = MD5(Password)
        Dim Logged_In As Boolean = False
        Dim request As System.Net.HttpWebRequest
        Dim response As System.Net.HttpWebResponse
        Dim reader As System.IO.StreamReader
        Dim data As System.IO.StreamWriter
        Dim responseData As String
        Dim ProgramPath As String
        ' EscapeDataString makes the username URL-safe, and If turns Nothing into "". The hash is
        ' lowercase hex, so the whole body is ASCII. It is sent under two field names.
        Dim Post_Data = "username=" + Uri.EscapeDataString(If(Username, "")) + "&password=" + Password + "&passhash=" + Password

        Try
            ' If LoginAddress is missing from the config, Create receives Nothing and throws. The
            ' Catch below then shows the error and the method returns False.
            request = DirectCast(System.Net.HttpWebRequest.Create(System.Configuration.ConfigurationManager.AppSettings("LoginAddress")), System.Net.HttpWebRequest)
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.UserAgent = "EDF2025 Online Mode Editor"
            ' ContentLength counts characters, which matches the byte count only because the body
            ' built above is pure ASCII.
            request.ContentLength = Post_Data.Length

            data = New System.IO.StreamWriter(request.GetRequestStream())
            data.Write(Post_Data)
            data.Flush()
            data.Close()

            response = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            reader = New System.IO.StreamReader(response.GetResponseStream())
            responseData = reader.ReadToEnd()
            reader.Close()

            ' Each reply is matched against a fixed prefix plus the typed username plus a
            ' three-digit code. All codes have the same length, so for a given username at most
            ' one branch can match, and branch order does not matter. The text box is used, not
            ' the Username parameter; OkButton_Click passes the same value.
            If responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "001") Then
                Logged_In = False
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                MsgBox("Logged In Successfully")
                LoginInfoPanel.Visible = True
                LoggedInPanel.Visible = False
                End
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "002") Then
                Logged_In = False
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                MsgBox("You Have Bypassed The Login Process")
                LoginInfoPanel.Visible = True
                LoggedInPanel.Visible = False
                End
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "003") Then
                Logged_In = False
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                MsgBox("Logged In Successfully")
                LoginInfoPanel.Visible = True
                LoggedInPanel.Visible = False
                ' Closing the form and then End shuts the application down, so this branch never
                ' reaches the return.
                Me.Close()
                End
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "004") Then
                Logged_In = False
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                MsgBox("Logged In Successfully")
                LoginInfoPanel.Visible = True
                LoggedInPanel.Visible = False
                Me.Close()
                End
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "005") Then
                Logged_In = False
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                MsgBox("Logged In Successfully")
                LoginInfoPanel.Visible = True
                LoggedInPanel.Visible = False
                Me.Close()
                End
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "011") Then
                Logged_In = False
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                MsgBox("Logged In Successfully")
                LoginInfoPanel.Visible = True
                LoggedInPanel.Visible = False
                Me.Close()
                End
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "006") Then
                ' From here on, each branch logs the user in. It hides the login panel, shows the
                ' logged-in one, and differs only in the group label.
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "007") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "008") Then
                Logged_In = True
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "009") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "010") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "020") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "021") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "022") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "023") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "024") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "025") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "026") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "027") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "028") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "029") Then
                Logged_In = True
                GroupLabel.Text = "Clan Leader"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "030") Then
                Logged_In = True
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "031") Then
                Logged_In = True
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "032") Then
                Logged_In = True
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "033") Then
                Logged_In = True
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "034") Then
                Logged_In = True
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "035") Then
                Logged_In = True
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            ElseIf responseData.StartsWith("Id_006TLE" & UsernameTextBox.Text & "036") Then
                Logged_In = True
                GroupLabel.Text = "Clan Member"
                UsernameLabel.Text = UsernameTextBox.Text
                LoginInfoPanel.Visible = False
                LoggedInPanel.Visible = True
            End If
            ' Runs whether or not any branch matched, but only when no exception occurred, so the
            ' username is kept for the next start even after an unrecognised reply.
            ProgramPath = Application.StartupPath
            System.IO.File.WriteAllText(ProgramPath & "\Config\Clans\Id_.txt", UsernameTextBox.Text)
            response.Close()
        Catch ex As Exception
            ' Any failure in the request, response or file write ends up here. Logged_In is still
            ' False at that point, so the caller records a strike.
            MessageBox.Show(ex.Message, "Notification", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Logged_In

    End Function

    ''' <summary>
    ''' ASCIIEncoding replaces non-ASCII characters with "?", so such passwords hash as if they
    ''' contained "?". Each of the 16 hash bytes becomes two lowercase hex digits, giving a
    ''' 32-character string.
    ''' </summary>
    Public Function MD5(ByVal Value As String) As String

        Dim Encoding = New System.Text.ASCIIEncoding
        Dim ByteSourceText = Encoding.GetBytes(Value)
        Dim Md5ProviderCrypto = New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim ByteHashedText = Md5ProviderCrypto.ComputeHash(ByteSourceText)
        Dim Hash As String = String.Empty

        For Each HashedByte As Byte In ByteHashedText
            Hash &= HashedByte.ToString("x2")
        Next

        Return Hash

    End Function

    ''' <summary>
    ''' Save controls are hidden while the dialog is open and shown again only if a file is chosen.
    ''' This keeps SaveButton from acting on a path that was never set.
    ''' </summary>
    Private Sub OpenButton_Click(sender As Object, e As EventArgs) Handles OpenButton.Click

        StatusLabel.Text = "Opening File"
        SaveButton.Enabled = False
        SaveInfoPanel.Visible = False
        ChecksumLabel.Visible = False
        ChecksumValueLabel.Visible = False

        Dim OpenDialog As OpenFileDialog = New OpenFileDialog()
        OpenDialog.Title = "Open Save File"
        OpenDialog.Filter = "v25 Files(.v25)|*.v25"

        If OpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            SaveButton.Enabled = True
            SaveInfoPanel.Visible = True
            ChecksumLabel.Visible = True
            ChecksumValueLabel.Visible = True
            ' Stores the path that SaveButton_Click and all the file routines use later.
            FilePath = OpenDialog.FileName
            ReadChecksum(FilePath)
        Else
            StatusLabel.Text = "No File Was Selected"
            SaveButton.Enabled = False
            SaveInfoPanel.Visible = False
            ChecksumLabel.Visible = False
            ChecksumValueLabel.Visible = False
            ' Leaves early so the status keeps "No File Was Selected" instead of being reset to
            ' "Idle".
            Exit Sub
        End If

        StatusLabel.Text = "Idle"

    End Sub

    ''' <summary>
    ''' Set only in OpenButton_Click. The save path depends on it, and it stays valid until another
    ''' file is opened.
    ''' </summary>
    Private FilePath As String

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        StatusLabel.Text = "Saving File"

        Try
            ' The order matters. The checksum must be computed after the edits are written, and
            ' the label is re-read afterwards to show the new value.
            WriteFile(FilePath)
            WriteChecksum(FilePath)
            SaveButton.Text = "Save"
            FileSavedTimer.Start()
            ReadChecksum(FilePath)
        Catch ex As Exception
            StatusLabel.Text = "Saving Failed"
            MsgBox("Execution Error: " & ex.Message, MsgBoxStyle.Critical, "Notification")
        End Try

        StatusLabel.Text = "Idle"

    End Sub

    Private Sub FileSavedTimer_Tick(sender As Object, e As EventArgs) Handles FileSavedTimer.Tick

        ' ProgressBar.Increment clamps at Maximum, so the equality test below is reached even if
        ' Maximum is not a multiple of 5. For example, with a Maximum of 100 the bar fills in 20
        ' ticks.
        FileSavedProgressBar.Increment(5)

        If FileSavedProgressBar.Value = FileSavedProgressBar.Maximum Then
            SaveButton.Text = "Save"
            FileSavedProgressBar.Value = 0
            FileSavedTimer.Stop()
        End If

    End Sub

    ''' <summary>
    ''' Opens the file read-only and shows the four-byte checksum field at offset 16 that
    ''' WriteChecksum fills, read big-endian as hex.
    ''' </summary>
    Public Sub ReadChecksum(ByVal FilePath As String)

        Dim Big_Endian As Reader = New Reader(FilePath, Endian.Big, 0, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
        Big_Endian.Position = 16
        ChecksumValueLabel.Text = Big_Endian.ReadHexString(4)
        Big_Endian.Close(True, True)

    End Sub

    Public Sub WriteFile(ByVal FilePath As String)

        ' Opens the existing file in little-endian mode. FileMode.Open means the file must already
        ' exist and is patched in place, not recreated.
        Dim Little_Endian As Writer = New Writer(FilePath, Endian.Little, 0, System.IO.FileMode.Open, System.IO.FileAccess.Write, System.IO.FileShare.ReadWrite)

        Try
            ' The LimitLabel text is the state store for this option. Enabled writes 0 to the two
            ' values at 5348 and 5352 and clears the byte at 5909. Disabled writes 1 to both
            ' values and leaves 5909 untouched. Any other text changes nothing.
            If LimitLabel.Text = "Enabled" Then
                Little_Endian.Position = 5348
                ' The literal 0 is an Integer, so the Integer overload is used. The two offsets
                ' are four bytes apart.
                Little_Endian.Write(0)
                Little_Endian.Position = 5352
                Little_Endian.Write(0)
                Little_Endian.Position = 5909
                ' CByte forces a single-byte write at 5909, unlike the Integer writes above.
                Little_Endian.Write(CByte(0))
            ElseIf LimitLabel.Text = "Disabled" Then
                Little_Endian.Position = 5348
                Little_Endian.Write(1)
                Little_Endian.Position = 5352
                Little_Endian.Write(1)
            End If

            If MissionsLabel.Text = "Enabled" Then
                Little_Endian.Position = 28
                ' The bytes come straight from the text box, so its length decides how far past
                ' offset 28 the write reaches.
                Little_Endian.WriteHexString(MissionsHexTextBox.Text)
            End If
        Finally
            ' Closing in Finally releases the file even when a write throws. The exception still
            ' reaches the Catch in SaveButton_Click.
            Little_Endian.Close(True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Computes a CRC-32 over the bytes read after seeking to offset 20 and stores it as a
    ''' big-endian UInt32 at offset 16. Offsets 16 to 19 hold the checksum itself and sit outside
    ''' the hashed range.
    ''' </summary>
    Public Sub WriteChecksum(ByVal FilePath As String)

        Dim Checksum_Data As Byte()
        Dim CRC_32 As Algorithms.CRC_32
        Dim Read_Checksum_Big As PackageIO.IO
        CRC_32 = New Algorithms.CRC_32
        Read_Checksum_Big = New PackageIO.IO(FilePath, Endian.Big, 0, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite)
        Read_Checksum_Big.Position = 20
        Checksum_Data = Read_Checksum_Big.ReadAllBytes()
        Read_Checksum_Big.Position = 16
        ' CRC_32.Compute returns the value written back into the same stream that was just read,
        ' so no second file handle is needed.
        Read_Checksum_Big.WriteUInt32(CRC_32.Compute(Checksum_Data))
        Read_Checksum_Big.Close(True, False)

    End Sub

    ''' <summary>
    ''' The label text doubles as the toggle state that WriteFile reads. The picture only mirrors
    ''' it.
    ''' </summary>
    Private Sub MissionsPictureBox_Click(sender As Object, e As EventArgs) Handles MissionsPictureBox.Click

        If MissionsLabel.Text = "Disabled" Then
            MissionsPictureBox.Image = My.Resources.Enabled
            MissionsLabel.Text = "Enabled"
        ElseIf MissionsLabel.Text = "Enabled" Then
            MissionsPictureBox.Image = My.Resources.Disabled
            MissionsLabel.Text = "Disabled"
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the missions toggle, for the option WriteFile checks through LimitLabel.
    ''' </summary>
    Private Sub LimitPictureBox_Click(sender As Object, e As EventArgs) Handles LimitPictureBox.Click

        If LimitLabel.Text = "Enabled" Then
            LimitPictureBox.Image = My.Resources.Disabled
            LimitLabel.Text = "Disabled"
        ElseIf LimitLabel.Text = "Disabled" Then
            LimitPictureBox.Image = My.Resources.Enabled
            LimitLabel.Text = "Enabled"
        End If

    End Sub

    Private Sub HavenButton_Click(sender As Object, e As EventArgs) Handles HavenButton.Click

        ' With a URL, Process.Start relies on shell execution, the .NET Framework default, to open
        ' the default browser.
        Process.Start("https://discord.gg/example")

    End Sub

    Private Sub SelraliaButton_Click(sender As Object, e As EventArgs) Handles SelraliaButton.Click

        Process.Start("https://www.twitch.tv/selralia")

    End Sub

End Class
