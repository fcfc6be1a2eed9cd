''' <summary>
''' Loading the form stores it in goFrmMain, and AddTextLine appends each string plus CRLF to
''' txtLog.
''' </summary>
Public Class frmMain
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        goFrmMain = Me
    End Sub

    Public Sub AddTextLine(ByVal sLine As String)
        txtLog.AppendText(sLine & vbCrLf)
    End Sub
End Class
