Imports System.IO

Public Class KoordinateTests
    ''' <summary>
    ''' "?" in coordinate mode starts KooFind where the keypad looks for it. KooFind takes the position
    ''' from KOOFIND_GPS and appends its GK 3° point to \GPSpunkte.txt, and INS shows it as
    ''' "Hochwert-Rechtswert"; with an empty file INS leaves the field as it is. The variable, the file
    ''' and the folder are put back as they were.
    ''' </summary>
    <Fact>
    Public Sub Koordinate_InsTakesThePointThatKooFindWrote()
        Const Exe As String = "\Program Files\KooFind\KooFind.exe", Punkte As String = "\GPSpunkte.txt"
        Dim hadTop As Boolean = Directory.Exists("\Program Files"), hadDir As Boolean = Directory.Exists(Path.GetDirectoryName(Exe)), hadExe As Boolean = File.Exists(Exe), alt As String = If(File.Exists(Punkte), File.ReadAllText(Punkte), Nothing)
        Dim gps As String = Environment.GetEnvironmentVariable("KOOFIND_GPS")
        Try
            If Not hadExe Then
                Directory.CreateDirectory(Path.GetDirectoryName(Exe))
                File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KooFind.exe"), Exe)
            End If
            If alt IsNot Nothing Then File.Delete(Punkte)
            Environment.SetEnvironmentVariable("KOOFIND_GPS", "49.0 9.5")

            Dim frm As New zalreRex.Form("Test")
            frm.Caption = "Koordinate X-Y"
            frm.ValueFormat = "KOORDINATE"
            Dim sichtbar As Boolean, leer As String = Nothing
            Using New Bediener(Sub(f)
                                   sichtbar = Bediener.Ctl(f, "Button13").Visible And Bediener.Ctl(f, "btnList").Visible
                                   File.WriteAllText(Punkte, "")
                                   Bediener.Klick(f, "Button13")
                                   leer = Bediener.Ctl(f, "txtValue").Text
                                   Bediener.Klick(f, "btnList")
                                   Dim frist As Date = Now.AddSeconds(30)
                                   Do Until (File.Exists(Punkte) AndAlso File.ReadAllText(Punkte).Contains("3536581.380,5429193.196")) Or Now > frist
                                       Threading.Thread.Sleep(100)
                                   Loop
                                   Bediener.Klick(f, "Button13")
                                   Bediener.Klick(f, "btnWeiter")
                               End Sub)
                Assert.Equal(CInt(zalreRex.eReturn.Enter), frm.Run)
            End Using
            Assert.True(sichtbar)
            Assert.Equal("", leer)
            Assert.Equal("5429193.196-3536581.380", frm.Value)
        Finally
            Environment.SetEnvironmentVariable("KOOFIND_GPS", gps)
            If Not hadExe Then File.Delete(Exe)
            If Not hadTop Then Directory.Delete("\Program Files", True) Else If Not hadDir Then Directory.Delete(Path.GetDirectoryName(Exe))
            If alt Is Nothing Then File.Delete(Punkte) Else File.WriteAllText(Punkte, alt)
        End Try
    End Sub
End Class
