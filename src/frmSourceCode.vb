Imports System.Net
Imports System.IO

Public Class frmSourceCode

    Friend Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnViewSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Disabling the button blocks repeat clicks while the download runs on this thread.
        btnViewSource.Enabled = False
        Dim wclient As New WebClient
        Try
            ' OpenRead fetches whatever txtURL names; Using closes the reader and stream even if
            ' reading throws.
            Using MyStream As Stream = wclient.OpenRead(txtURL.Text), MyStreamReader As StreamReader = New StreamReader(MyStream)
                txtSource.Text = MyStreamReader.ReadToEnd()
            End Using
        Catch
            ' Any exception from opening or reading, including network or HTTP errors, shows this
            ' same message.
            MessageBox.Show("Invalid URL" & Environment.NewLine & _
            "The file you are looking for cannot be found.", "Invalid URL", MessageBoxButtons.OK, _
            MessageBoxIcon.Warning)
        Finally
            wclient.Dispose()
        End Try
        ' Runs after both success and failure, so the button is re-enabled either way.
        btnViewSource.Enabled = True
    End Sub
End Class
