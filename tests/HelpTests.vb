''' <summary>
''' Tests of the Help and End commands on frmMain. Each handler given to Dialogs answers one modal
''' window in the order they appear, Trial first for the pass dialog, and dlg.Texts records one text
''' per window.
''' </summary>
Public Class HelpTests
    <Fact>
    Public Sub About_ShowsNameAndVersion()
        WriteIni()
        Using dlg As New Dialogs(Trial, Sub(d)
            Dim a As frmAbout2 = CType(d, frmAbout2)
            Assert.Equal({"ORCA 保険証未確認一覧", "バージョン 1.0.0.0"}, {a.lblProductName.Text, a.lblVersion.Text})
            a.cmdOK.PerformClick()
        End Sub)
            Dim f As frmMain = StartMain()
            f.mnuHelpAbout.PerformClick()
            ' The two texts are the pass dialog and the about box.
            Assert.Equal(2, dlg.Texts.Count)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Manual_EnabledOnlyWithPdf_AndOpensIt()
        WriteIni()
        Dim strPdf As String = Get_AppPath2() & "/manual.pdf"
        IO.File.Delete(strPdf)
        Using dlg As New Dialogs(Trial, Trial)
            Dim f As frmMain = StartMain()
            ' Enablement is decided when the main window starts, so the window is started again
            ' after the PDF is created.
            Assert.False(f.mnuHelpManual.Enabled)
            f.Close()
            IO.File.WriteAllText(strPdf, "%PDF-1.4")
            f = StartMain()
            Assert.True(f.mnuHelpManual.Enabled)
            Assert.Equal(strPdf, OpenedBy(AddressOf f.mnuHelpManual.PerformClick))
            f.Close()
        End Using
        ' The PDF is removed again so other tests run without a manual.
        IO.File.Delete(strPdf)
    End Sub

    <Fact>
    Public Sub EndButtonAndMenu_CloseTheProgram()
        WriteIni()
        Using dlg As New Dialogs(Trial, Trial)
            Dim f As frmMain = StartMain()
            f.cmdEnd.PerformClick()
            Assert.True(f.IsDisposed)
            f = StartMain()
            f.mnuFileEnd.PerformClick()
            Assert.True(f.IsDisposed)
        End Using
    End Sub
End Class
