''' <summary>
''' Drives frmLogon through its buttons and its Load. It checks the shared globals, the stored
''' putL2E settings and which forms stay open. Most tests use re-logon mode, so settings and the
''' command line are not read. Only the start test clears g_blnReLogon to exercise both. Dispose
''' disposes every open form, so the next test starts with none.
''' </summary>
Public Class LogonTests
    Implements IDisposable

    Private ReadOnly m_edtRegistry As New edtRegistryD

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    ' The logon screen as 再ログオン shows it: the settings and the command line are left alone.
    Private Function ShownReLogon() As frmLogon
        ' The flag must be set before Show because Load reads it.
        g_blnReLogon = True
        Dim logon As New frmLogon
        logon.Show()
        Return logon
    End Function

    <Fact>
    Public Sub Logon_StoresTrimmedName_OpensQueryScreen_ClosesItself()
        Dim logon = ShownReLogon()
        ' The padding checks that both the stored name and g_strViewCON are trimmed.
        logon.txtDBN.Text = "  /tmp/zenvavex-logon.db  "

        logon.cmdLogon.PerformClick()

        Assert.Equal("/tmp/zenvavex-logon.db", m_edtRegistry.gfnc_strRegistry("putL2E", "strDBN", False))
        Assert.Equal("/tmp/zenvavex-logon.db", g_strViewCON)
        Assert.Single(OpenForms(Of frmSql)())
        ' A form shown with Show is disposed when it is closed.
        Assert.True(logon.IsDisposed)
    End Sub

    <Fact>
    Public Sub Logon_EmptyName_GivesMessage_AndStays()
        Dim logon = ShownReLogon()
        logon.txtDBN.Text = "   "

        ' Spaces trim to an empty name, so the check fails with one "ログインエラー" message and no query
        ' screen opens.
        Assert.Equal({"ログインエラー"}, MsgBoxCaptions(Sub() logon.cmdLogon.PerformClick()))
        Assert.True(logon.Visible)
        Assert.Empty(OpenForms(Of frmSql)())
    End Sub

    <Fact>
    Public Sub Cancel_ClosesLogonScreen()
        Dim logon = ShownReLogon()

        logon.cmdQuit.PerformClick()

        Assert.True(logon.IsDisposed)
    End Sub

    ' The test host is started with arguments, so a first start here also takes the command-line path,
    ' with those arguments as the database name in place of the stored one.
    <Fact>
    Public Sub Start_LoadsDefaultsOrStoredOptions_CommandLineOpensQueryScreen()
        m_edtRegistry.gfnc_blnSetRegistry("putL2E", "strDBN", "/tmp/zenvavex-start.db", False)
        For Each strKey In {"intRowMax", "intFontSize", "strPath"}
            ' Keys are stored as "", so the reads give Nothing or 0 and Load falls back to 65535
            ' rows, 9 points and the executable's folder.
            m_edtRegistry.gfnc_blnSetRegistry("putL2E", strKey, "", False)
        Next
        g_blnReLogon = False
        Dim logon As New frmLogon
        logon.Show()

        Assert.Equal((65535, 9, frmLogon.GetAppPath()), (g_intRowMax, g_intFontSize, g_strPath))
        ' The command-line text replaces the stored "/tmp/zenvavex-start.db".
        Assert.Equal(Command().Trim, g_strViewCON)
        Assert.Single(OpenForms(Of frmSql)())
        Assert.True(logon.IsDisposed)

        m_edtRegistry.gfnc_blnSetRegistry("putL2E", "intRowMax", "500", False)
        m_edtRegistry.gfnc_blnSetRegistry("putL2E", "intFontSize", "12", False)
        m_edtRegistry.gfnc_blnSetRegistry("putL2E", "strPath", "/tmp", False)
        ' g_blnReLogon is still False, so this second start reads the stored values.
        Call New frmLogon().Show()

        Assert.Equal((500, 12, "/tmp"), (g_intRowMax, g_intFontSize, g_strPath))
    End Sub

    <Fact>
    Public Sub Registry_RoundTrip_NeverStoredReadsNothingAndZero()
        Assert.True(m_edtRegistry.gfnc_blnSetRegistry("putL2E", "testValue", "42", False))

        Assert.Equal("42", m_edtRegistry.gfnc_strRegistry("putL2E", "testValue", False))
        Assert.Equal(42, m_edtRegistry.gfnc_intRegistry("putL2E", "testValue", False))
        ' A key never written reads as Nothing, and as 0 through the numeric read.
        Assert.Null(m_edtRegistry.gfnc_strRegistry("putL2E", "neverStored", False))
        Assert.Equal(0, m_edtRegistry.gfnc_intRegistry("putL2E", "neverStored", False))
    End Sub

End Class
