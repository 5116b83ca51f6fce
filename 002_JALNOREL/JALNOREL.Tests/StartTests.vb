<TestFixture>
Public Class StartTests
    <Test>
    Public Sub StartupPathIsTheProgramFolder()
        Assert.That(File.Exists(Path.Combine(Application.StartupPath, "JALNOREL.exe")), [Is].True)
    End Sub
End Class
