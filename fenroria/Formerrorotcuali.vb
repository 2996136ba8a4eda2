''' <summary>
''' Windows form holding a public string field for callers, which Button6 closes.
''' </summary>
Public Class Formerrorotcuali
    ''' <summary>
    ''' Starts empty, so reading it before any assignment gives an empty string rather than Nothing.
    ''' </summary>
    Public porqu As String = ""

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Me.Close()

    End Sub

    Private Sub Formerrorotcuali_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
