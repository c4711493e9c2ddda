''' <summary>
''' Checks the Native Client button on the Setup window and the Cancel button. A successful click
''' writes the client's registry key, disables the button and logs success; a missing package leaves
''' no key and the button enabled for a retry. Cancel asks whether to view the log, then closes the
''' log writer and the main window.
''' </summary>
Public Class NativeClientAndCancelTests
    Inherits SetupTestBase

    Private Const ClientKey As String = "SOFTWARE\Microsoft\Microsoft SQL Server Native Client 11.0\CurrentVersion"

    <Test>
    Public Sub NativeClientButtonInstallsTheClient()
        Dim s = StartSetup()
        s.NativeClient11.PerformClick()
        Assert.That(Registry.LocalMachine.OpenSubKey(ClientKey).GetValue("Version"), [Is].EqualTo("11.4.7462.6"))
        Assert.That(s.NativeClient11.Enabled, [Is].False)
        Assert.That(Log(), Does.Contain("höher 32 Bit abgeschlossen."))
    End Sub

    <Test>
    Public Sub MissingPackageLeavesTheButtonForARetry()
        Dim package = Path.GetDirectoryName(Application.ExecutablePath) & "/SQLNativeClient11/NC32/sqlncli.msi"
        ' The package is renamed aside for this test only; the Finally block moves it back so
        ' later tests find it.
        File.Move(package, package & ".weg")
        Try
            Dim s = StartSetup()
            s.NativeClient11.PerformClick()
            Assert.That(Registry.LocalMachine.OpenSubKey(ClientKey), [Is].Null)
            Assert.That(s.NativeClient11.Enabled)
            Assert.That(Log(), Does.Contain("höher 32 Bit fehlgeschlagen"))
        Finally
            File.Move(package & ".weg", package)
        End Try
    End Sub

    <Test>
    Public Sub CancelClosesTheLogAndTheMainWindow()
        Dim s = StartSetup()
        ' Answers the question about viewing the log with No.
        Answers.Enqueue(DialogResult.No)
        s.Abbrechen.PerformClick()
        Assert.That(Messages.Last(), Does.Contain("Installationsprotokoll ansehen?"))
        ' Nothing may be written to the log after the system check once Cancel has run.
        Assert.That(Log().TrimEnd().Split(ControlChars.Lf).Last(), Does.EndWith("Systemprüfung abgeschlossen"))
        ' Writing to the closed log writer throws, which shows it was disposed.
        Assert.Throws(Of ObjectDisposedException)(Sub() gLogW.WriteLine())
        Assert.That(s.IsDisposed Or Not s.Visible)
    End Sub
End Class
