Imports System.Timers, System.IO, System.Data.SqlClient, System.Collections.Specialized
Imports System.Windows.Forms
Imports System.Runtime.Serialization.Formatters.Binary
Imports C1.Win.C1FlexGrid
Public Class StationEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On load, reads a NameValueCollection of stations from a fixed path on drive C; any failure
    ''' is only traced.
    ''' </summary>
    Private Sub StationEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bf As New BinaryFormatter
        ' Set the binder before Deserialize, since BinaryFormatter consults it while resolving
        ' serialized type names.
        bf.Binder = New StationSetBinder
        Try
            Dim s As Stream = File.Open("C:\testsoap.xml", FileMode.Open, FileAccess.Read)
            Try
                Dim stations As NameValueCollection = CType(bf.Deserialize(s), NameValueCollection)
            Finally
                ' Closing in Finally frees the file handle even when Deserialize throws or the
                ' cast fails.
                s.Close()
            End Try
        Catch objException As Exception
            'A missing or unreadable test file leaves the editor empty instead of stopping it from opening
            Trace.WriteLine(objException.ToString)
        End Try

    End Sub
End Class
