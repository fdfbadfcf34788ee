Imports System.Collections.Specialized
Imports System.Runtime.Serialization

'Lets the binary formatter build only the types that a station location set
'(a NameValueCollection) holds, so a crafted file cannot make it create any other.
Public Class StationSetBinder
    Inherits SerializationBinder

    Private Shared ReadOnly AllowedTypes() As Type = {GetType(NameValueCollection), GetType(ArrayList), _
        GetType(CaseInsensitiveHashCodeProvider), GetType(CaseInsensitiveComparer), _
        GetType(Globalization.CompareInfo), GetType(Globalization.SortVersion)}

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        For Each allowedType As Type In AllowedTypes
            If allowedType.FullName = typeName Then Return allowedType
        Next
        Throw New SerializationException("Not a station location set type: " & typeName)
    End Function
End Class
