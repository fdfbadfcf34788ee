' Replacement for the ComponentOne sizer (not served by NuGet): a container that keeps its child
' controls in proportion when it is resized. GridDefinition is the "Width,Height" that the children
' are laid out for.
Imports System.ComponentModel
Imports System.Drawing

Public Class C1Sizer
    Inherits Panel
    Implements ISupportInitialize

    Private layoutSize As Size
    Private ReadOnly designBounds As New Dictionary(Of Control, Rectangle)

    Public Property GridDefinition() As String
        Get
            Return layoutSize.Width & "," & layoutSize.Height
        End Get
        Set(ByVal value As String)
            Dim parts() As String = value.Split(","c)
            layoutSize = New Size(CInt(parts(0)), CInt(parts(1)))
        End Set
    End Property

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        designBounds.Clear()
        For Each child As Control In Controls
            designBounds(child) = child.Bounds
        Next
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        MyBase.OnLayout(e)
        If layoutSize.Width = 0 OrElse layoutSize.Height = 0 Then Return
        Dim scaleX As Double = Width / layoutSize.Width
        Dim scaleY As Double = Height / layoutSize.Height
        For Each pair As KeyValuePair(Of Control, Rectangle) In designBounds
            Dim r As Rectangle = pair.Value
            ' No lower than a line of the child's text and its border, so that button labels show.
            Dim height As Integer = Math.Max(CInt(r.Height * scaleY), pair.Key.Font.Height + 10)
            pair.Key.Bounds = New Rectangle(CInt(r.X * scaleX), CInt(r.Y * scaleY), CInt(r.Width * scaleX), height)
        Next
    End Sub
End Class
