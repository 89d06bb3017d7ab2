''' <summary>
''' Tests the options dialog. It checks that the dialog shows the current globals on load and checks
''' the bounds its Validating handlers enforce. It also checks that Set stores values the logon
''' screen reads back at the next start, while Cancel changes nothing. The constructor sets known
''' globals before Show, because Load formats them into the boxes.
''' </summary>
Public Class OptionTests
    Implements IDisposable

    Private ReadOnly m_frmOption As New frmOption

    Public Sub New()
        g_intRowMax = 1234 : g_intFontSize = 10 : g_strPath = "/tmp"
        m_frmOption.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    Private Function Rejected(ByVal box As TextBox, ByVal strValue As String) As Boolean
        box.Text = strValue
        Dim blnValid As Boolean
        ' ValidateChildren runs every Validating handler. The next assert ties a rejection to at
        ' least one message and an accepted value to none.
        Dim captions = MsgBoxCaptions(Sub() blnValid = m_frmOption.ValidateChildren())
        Assert.Equal(blnValid, captions.Count = 0)
        Return Not blnValid
    End Function

    <Fact>
    Public Sub Load_ShowsCurrentValues()
        ' 1234 shows as "1,234" through the "#,##0" format.
        Assert.Equal(("1,234", "10", "/tmp"), (m_frmOption.txtRowMax.Text, m_frmOption.txtFontSize.Text, m_frmOption.txtPath.Text))
    End Sub

    <Fact>
    Public Sub RowMax_From1To65535()
        ' The bounds are inclusive: 1 and 65535 pass, while 0, 65536 and non-numbers fail.
        Assert.Equal({True, False, False, True, True}, {"0", "1", "65535", "65536", "abc"}.Select(Function(s) Rejected(m_frmOption.txtRowMax, s)))
    End Sub

    <Fact>
    Public Sub RowMax_NotANumber_LeftByMouse_GivesMessage()
        m_frmOption.txtRowMax.Focus()
        m_frmOption.txtRowMax.Text = "abc"

        ' Moving focus to another box fires Validating on txtRowMax.
        Assert.Equal(1, MsgBoxCaptions(Sub() m_frmOption.txtPath.Focus()).Count)
    End Sub

    <Fact>
    Public Sub FontSize_From8To16()
        Assert.Equal({True, False, False, True, True}, {"7", "8", "16", "17", "abc"}.Select(Function(s) Rejected(m_frmOption.txtFontSize, s)))
    End Sub

    <Fact>
    Public Sub Set_StoresForTheNextStart_CancelKeeps()
        m_frmOption.txtRowMax.Text = "2"
        m_frmOption.txtFontSize.Text = "14"
        m_frmOption.txtPath.Text = " /var/tmp "
        m_frmOption.Button1.PerformClick()

        Assert.Equal((2, 14, "/var/tmp"), (g_intRowMax, g_intFontSize, g_strPath))
        Assert.True(m_frmOption.IsDisposed)
        ' With the flag cleared and the globals zeroed, a new logon screen must reload the values
        ' from storage.
        g_blnReLogon = False
        g_intRowMax = 0 : g_intFontSize = 0 : g_strPath = ""
        Call New frmLogon().Show()
        Assert.Equal((2, 14, "/var/tmp"), (g_intRowMax, g_intFontSize, g_strPath))

        Dim other As New frmOption
        other.Show()
        other.txtRowMax.Text = "99"
        ' Cancel closes the dialog without copying "99" to the globals.
        other.Button2.PerformClick()
        Assert.Equal(2, g_intRowMax)
        Assert.True(other.IsDisposed)
    End Sub

End Class
