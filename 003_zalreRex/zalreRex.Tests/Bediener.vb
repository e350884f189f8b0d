''' <summary>
''' Answers the dialogs that open while a test runs, as a user would: a WinForms timer acts on the
''' newest open modal form with the next step. A dialog that opens when no step is left is closed
''' and counted, so a test that goes wrong ends instead of hanging.
''' </summary>
Public Class Bediener
    Implements IDisposable
    Private ReadOnly Steps As New Queue(Of Action(Of Form))
    Private WithEvents Uhr As New Timer
    Private Busy As Form
    Public Ungeplant As Integer
    Public Fehler As Exception

    Public Sub New(ByVal ParamArray Schritte() As Action(Of Form))
        For Each s As Action(Of Form) In Schritte
            Steps.Enqueue(s)
        Next
        Uhr.Interval = 30
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Uhr.Tick
        If Busy IsNot Nothing Then Return
        Dim top As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.Modal Then top = f
        Next
        If top Is Nothing Then Return
        Busy = top
        AddHandler top.VisibleChanged, AddressOf Hidden
        If Steps.Count = 0 Or Fehler IsNot Nothing Then
            Ungeplant += 1
            top.Close()
            Return
        End If
        Try
            Steps.Dequeue()(top)
        Catch ex As Exception
            Fehler = ex
            top.Close()
        End Try
    End Sub

    ''' <summary>A dialog that hides has closed, even when it is shown again as the same form.</summary>
    Private Sub Hidden(ByVal sender As Object, ByVal e As EventArgs)
        If CType(sender, Form).Visible Then Return
        RemoveHandler CType(sender, Form).VisibleChanged, AddressOf Hidden
        Busy = Nothing
    End Sub

    ''' <summary>Stops the timer and fails the test when a step failed, was left or a dialog was not planned.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Stop()
        Uhr.Dispose()
        If Fehler IsNot Nothing Then Throw New Exception("Schritt fehlgeschlagen", Fehler)
        Assert.Equal(0, Ungeplant)
        Assert.Equal(0, Steps.Count)
    End Sub

    Public Shared Function Ctl(ByVal f As Form, ByVal Name As String) As Control
        Return f.Controls.Find(Name, True)(0)
    End Function

    Public Shared Sub Klick(ByVal f As Form, ByVal Name As String)
        CType(Ctl(f, Name), Button).PerformClick()
    End Sub

    ''' <summary>Types Text into txtValue and clicks Button.</summary>
    Public Shared Function Eingabe(ByVal Text As String, Optional ByVal Button As String = "btnWeiter") As Action(Of Form)
        Return Sub(f)
                   Ctl(f, "txtValue").Text = Text
                   Klick(f, Button)
               End Sub
    End Function

    ''' <summary>Clicks into the control with the X server's pointer and types Text on its keyboard.</summary>
    Public Shared Sub Tippe(ByVal f As Form, ByVal Name As String, ByVal Text As String)
        Dim pt As Drawing.Point = Ctl(f, Name).PointToScreen(New Drawing.Point(10, 10))
        Diagnostics.Process.Start("xdotool", "mousemove " & pt.X & " " & pt.Y & " click 1").WaitForExit()
        Warte()
        Diagnostics.Process.Start("xdotool", "type " & Text).WaitForExit()
        Warte()
    End Sub

    Private Shared Sub Warte()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub
End Class
