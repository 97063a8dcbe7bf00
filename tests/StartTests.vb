Public Class StartTests
    <Fact>
    Sub MainWindowLoadsWithIniDeviceAndVersionTitle()
        Ui.Run(Sub()
                   Dim f As EvviLor.frmMain = Ui.Main()
                   Dim ver As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(EvviLor.frmMain).Assembly.Location)
                   Assert.Equal("EvviLor " & ver.FileMajorPart & "." & ver.FileMinorPart & "." & ver.FileBuildPart, f.Text)
                   Assert.True(File.Exists(Path.Combine(Application.StartupPath, "config.ini")))
                   Assert.NotNull(EvviLor.mDX_Define.DD.dev)
               End Sub)
    End Sub
End Class
