' Shows submission text supplied by the caller in an editable text box and saves it to a file the
' user picks. The caller must set SubmissionText before the form loads. Saving writes the box's
' current text, so edits are kept, and records the chosen folder in Form1.SubmissionDir for the
' next save.
Imports System.Text

Public Class SubmissionPreview
    Public SubmissionText As StringBuilder

    Private Sub SubmissionPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SubmissionText is Nothing unless the caller set it, and ToString would then throw.
        txtSubmission.Text = SubmissionText.ToString

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim myStream As System.IO.Stream
        Dim saveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

        saveFileDialog1.Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects "All files".
        saveFileDialog1.FilterIndex = 2
        saveFileDialog1.RestoreDirectory = True
        saveFileDialog1.InitialDirectory = Form1.SubmissionDir

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            myStream = saveFileDialog1.OpenFile()
            If Not (myStream Is Nothing) Then
                ' Code to write the stream goes here.
                Dim FileName As String = saveFileDialog1.FileName
                ' Keeps the folder with its trailing backslash, e.g. "C:\sub\a.xml" gives
                ' LastSlash 6 and "C:\sub\".
                Dim LastSlash As Integer = FileName.LastIndexOf("\")
                Dim Dir As String = FileName.Substring(0, LastSlash + 1)
                Form1.SubmissionDir = Dir
                ' Encodes the text with the platform's default encoding.
                Dim Data As Byte() = System.Text.Encoding.Default.GetBytes(txtSubmission.Text)
                myStream.Write(Data, 0, Data.Count)
                myStream.Close()
            End If
        End If

    End Sub

    Private Sub txtSubmission_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubmission.TextChanged

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
