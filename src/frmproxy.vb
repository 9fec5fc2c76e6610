''' <summary>
''' Hides the dialog on OK, re-enables the main form, and adds each proxy line to frmmain's
''' proxyserver and proxyport lists, which are kept in step; disposing the dialog also re-enables
''' the main form.
''' </summary>
Public Class frmproxy

  Private Sub btnproxyOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnproxyOK.Click
    Dim proxyline As String
    Dim firstcolon As Integer
    Me.Visible = False
    frmmain.Enabled = True
    Dim lastlineindex As Integer = txtproxy.Lines.Count - 1
    Dim lineindex As Integer = 0

    If lastlineindex >= 0 Then
      For lineindex = 0 To lastlineindex
        proxyline = txtproxy.Lines(lineindex)
        ' Only the first colon splits the line, so "host:8080" gives "host" and "8080". Any later
        ' colon stays in the port, and lines without a colon are skipped.
        firstcolon = proxyline.IndexOf(":")
        If firstcolon <> -1 Then
          frmmain.proxyserver.Add(proxyline.Substring(0, firstcolon))
          frmmain.proxyport.Add(proxyline.Substring(firstcolon + 1, proxyline.Length - firstcolon - 1))
        End If
      Next lineindex
    End If
  End Sub

  Private Sub frmproxy_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    frmmain.Enabled = True
  End Sub

End Class
