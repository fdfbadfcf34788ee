Imports System.Timers, System.IO, System.Data.SqlClient, System.Collections.Specialized
Imports System.Windows.Forms
Imports System.Runtime.Serialization.Formatters.Binary
Imports C1.Win.C1FlexGrid
Public Class StationEditor
    Inherits System.Windows.Forms.Form

    Private Sub StationEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim foo As New BinaryFormatter
        Dim xt As Stream = File.Open("C:\testsoap.xml", FileMode.Open, FileAccess.Read)
        Dim bar As NameValueCollection = CType(foo.Deserialize(xt), NameValueCollection)

        xt.Close()

    End Sub
End Class
