Imports System.IO

Public Class KoordinateTests
    ''' <summary>
    ''' KooFind, installed where the keypad looks for it, appends its GK 3° point to \GPSpunkte.txt,
    ''' and INS in coordinate mode shows it as "Hochwert-Rechtswert". What was there before is put back.
    ''' </summary>
    <Fact>
    Public Sub Koordinate_InsTakesThePointThatKooFindWrote()
        Const Exe As String = "\Program Files\KooFind\KooFind.exe", Punkte As String = "\GPSpunkte.txt"
        Dim hadDir As Boolean = Directory.Exists(Path.GetDirectoryName(Exe)), hadExe As Boolean = File.Exists(Exe), alt As String = If(File.Exists(Punkte), File.ReadAllText(Punkte), Nothing)
        Try
            If Not hadExe Then
                Directory.CreateDirectory(Path.GetDirectoryName(Exe))
                File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KooFind.exe"), Exe)
            End If
            Dim p As Process = Process.Start(Exe, "49.0 9.5")
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)

            Dim frm As New zalreRex.Form("Test")
            frm.Caption = "Koordinate X-Y"
            frm.ValueFormat = "KOORDINATE"
            Dim sichtbar As Boolean
            Using New Bediener(Sub(f)
                                   sichtbar = Bediener.Ctl(f, "Button13").Visible And Bediener.Ctl(f, "btnList").Visible
                                   Bediener.Klick(f, "Button13")
                                   Bediener.Klick(f, "btnWeiter")
                               End Sub)
                Assert.Equal(CInt(zalreRex.eReturn.Enter), frm.Run)
            End Using
            Assert.True(sichtbar)
            Assert.Equal("5429193.196-3536581.380", frm.Value)
        Finally
            If Not hadExe Then File.Delete(Exe)
            If Not hadDir Then Directory.Delete(Path.GetDirectoryName(Exe))
            If alt Is Nothing Then File.Delete(Punkte) Else File.WriteAllText(Punkte, alt)
        End Try
    End Sub
End Class
