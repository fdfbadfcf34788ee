''' <summary>
''' Form that shows a route text under a title, both given by the caller; its Close button simply
''' closes it.
''' </summary>
Public Class frmRoute
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal strTitle As String, ByVal strRoute As String)
        MyBase.New()

        InitializeComponent()
        Me.Text = strTitle
        Me.txtRoute.Text = strRoute
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
