''' <summary>
''' Sends HTTP GET or POST requests to the URL in a text box, once or repeatedly, and can also start
''' a log fetch or open a follower window. The shared cancel field controls the repeat loops.
''' Button2 and Button3 set it from the loop checkbox before they start, and Button4 sets it to
''' True. A click on Button4 can only be handled during a loop because Application.DoEvents
''' processes pending UI messages between requests.
''' </summary>
Public Class TestForm

    Public cancel As Boolean = False

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        GetFTP.getLog(TextBoxIP.Text, TextBoxPath.Text, False, False, 0)
    End Sub

    Private Sub TestForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' The running loop notices this at its next Loop While check, which comes after the
        ' current sleep.
        cancel = True
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim myWebClient As New System.Net.WebClient
        ' With the loop box unchecked, cancel is True, so the Do body runs once before the check.
        cancel = (Not CheckBoxLoop.Checked)
        Me.Text = "getting ... " & TextBoxURL.Text
        Try
            Do
                myWebClient.DownloadString(TextBoxURL.Text)
                Me.lblSuccess.Text = "Last Successful Transmit:" & Date.Now.ToString("HH:mm:ss:fff")
                Application.DoEvents()
                ' The delay text is converted implicitly to integer milliseconds. Non-numeric text
                ' throws into the Catch only after one request has already gone out.
                System.Threading.Thread.Sleep(TextBoxDelay.Text)
            Loop While cancel = False
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Error Getting")
        End Try
        Me.Text = "testForm"
        Me.lblSuccess.Text = "Last Successful Transmit:"
    End Sub


    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' http://www.codeproject.com/Articles/10647/A-Guide-to-POST-and-GET-in-ASP-NET
        ' http://stackoverflow.com/questions/16358770/vb-net-post-on-webserver-with-some-string-like-id-1-password-1234

        ' Create a new WebClient instance.

        Dim myWebClient As New System.Net.WebClient
        cancel = (Not CheckBoxLoop.Checked)
        Me.Text = "Posting ... " & TextBoxURL.Text & "    " & TextBoxData.Text
        ' Empty data splits into one empty string with no "=", so the bits(1) below throws before
        ' any post is sent.
        Dim parameters() As String = TextBoxData.Text.Split("&")
        Dim postParams As New Specialized.NameValueCollection()
        Try
            For Each param In parameters
                ' Each &-separated pair needs an "="; without one, bits(1) throws into the Catch.
                ' Only the first "=" splits, so a value may hold more.
                Dim bits() As String = param.Split(New Char() {"="c}, 2)
                postParams.Add(bits(0), bits(1))
            Next
            ' allows repeating of Post.
            Do
                ' postParams is built once before the loop, so every repeat posts identical
                ' values.
                myWebClient.UploadValues(TextBoxURL.Text, "POST", postParams)
                Me.lblSuccess.Text = "Last Successful Transmit:" & Date.Now.ToString("HH:mm:ss:fff")
                Application.DoEvents()
                System.Threading.Thread.Sleep(TextBoxDelay.Text)
            Loop While cancel = False
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Error Posting")
        End Try
        Me.Text = "testForm"
        Me.lblSuccess.Text = "Last Successful Transmit:"
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' An ID of 3 gives the path ProjectFolder & "\3\log". CInt throws on non-numeric ID or
        ' line text.
        Dim frm As New frmFollower(ProjectFolder & "\" & txtFollowerID.Text & "\log", CInt(txtFollowerLine.Text), CInt(txtFollowerID.Text))
        frm.Show()

    End Sub

    Private Sub TextBoxData_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxData.TextChanged
    End Sub
End Class
