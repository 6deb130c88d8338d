Imports MicroFour.StrataFrame.Security
Imports MicroFour.StrataFrame.UI.Windows.Forms

''' <summary>
''' Each test starts the whole program through Program's Run helpers and passes steps that wait for
''' the visible MainFrame before acting, so the assertions run while the program's message loop is
''' live.
''' </summary>
Public Class MainFrameTests

    ' The colour that the side panel paints at its bottom left, below the user panel.
    Private Shared Function SidePanelColour(ByVal frame As MainFrame) As Color
        ' DrawToBitmap renders the whole panel off screen, and the pixel in the second column and
        ' second-to-last row lies at the far end of the gradient, clear of the edge.
        Using picture As New Bitmap(frame.pnlSide.Width, frame.pnlSide.Height)
            frame.pnlSide.DrawToBitmap(picture, New Rectangle(Point.Empty, picture.Size))
            Return picture.GetPixel(1, picture.Height - 2)
        End Using
    End Function

    Private Shared Sub AssertNear(ByVal expected As Color, ByVal actual As Color)
        ' Sums the per-channel differences and ignores alpha; CInt makes the subtraction Integer
        ' rather than Byte, so a negative difference cannot overflow. For example, (200,100,50)
        ' against (190,105,60) gives 10+5+10 = 25, which passes.
        Assert.True(Math.Abs(CInt(expected.R) - actual.R) + Math.Abs(CInt(expected.G) - actual.G) + Math.Abs(CInt(expected.B) - actual.B) < 30, expected.ToString() & " <> " & actual.ToString())
    End Sub

    <Fact>
    Public Sub TheUserPanelShowsTheUserTheLoginTimeOnTwoLinesAndAdministrator()
        RunAsAdministrator(OnForm(Of MainFrame)(Sub(f)
                                                    Dim loggedOnAt As DateTime = SecurityBasics.CurrentUser.LoggedOnAt
                                                    Assert.Equal("Administrator", f.lblUser.Text)
                                                    ' The label must split on CrLf into exactly two
                                                    ' lines: first the login date in this custom format,
                                                    ' then the short time, both taken from the current
                                                    ' user's login time.
                                                    Assert.Equal({loggedOnAt.ToString("ddd. MMM. dd, yyyy"), loggedOnAt.ToShortTimeString()}, f.lblTime.Text.Split({vbCrLf}, StringSplitOptions.None))
                                                    Assert.Equal("Yes", f.lblAdmin.Text)
                                                End Sub))
    End Sub

    <Fact>
    Public Sub TheSidePanelPaintsTheGradientOfTheTheme()
        RunAsAdministrator(OnForm(Of MainFrame)(Sub(f)
                                                    ' The test relies on BlackIce being the theme in
                                                    ' effect when the main window first shows.
                                                    Assert.Equal(ApplicationThemeName.BlackIce, ApplicationTheme.Theme)
                                                    AssertNear(ApplicationTheme.ThemeProperties.ToolstripDropDownGradientEnd, SidePanelColour(f))
                                                End Sub))
    End Sub

    <Fact>
    Public Sub AThemeItemIsCheckedAloneAndSetsTheTheme()
        RunAsAdministrator(OnForm(Of MainFrame)(Sub(f)
                                                    ' The colour is sampled before the switch, so the
                                                    ' NotEqual check below proves that the panel
                                                    ' actually repainted.
                                                    Dim blackIce As Color = SidePanelColour(f)
                                                    ' This is a lambda, so each call re-reads the
                                                    ' Checked flags; Cast throws if the drop-down holds
                                                    ' any item that is not a ToolStripMenuItem.
                                                    Dim checkedItems = Function() f.ThemeDropDown.DropDownItems.Cast(Of ToolStripMenuItem)().Where(Function(i) i.Checked)
                                                    f.BlueSkiesToolStripMenuItem.PerformClick()
                                                    Assert.Equal(ApplicationThemeName.BlueSkies, ApplicationTheme.Theme)
                                                    AssertNear(ApplicationTheme.ThemeProperties.ToolstripDropDownGradientEnd, SidePanelColour(f))
                                                    Assert.NotEqual(blackIce, SidePanelColour(f))
                                                    ' Clicking the checked item again leaves it checked.
                                                    f.BlueSkiesToolStripMenuItem.PerformClick()
                                                    ' Only the clicked item may be checked.
                                                    Assert.Equal({f.BlueSkiesToolStripMenuItem}, checkedItems())
                                                    f.WindowsColorsRefractedLightToolStripMenuItem.PerformClick()
                                                    ' This menu item selects the AeroClassic theme, and
                                                    ' checking it must uncheck BlueSkies.
                                                    Assert.Equal(ApplicationThemeName.AeroClassic, ApplicationTheme.Theme)
                                                    Assert.Equal({f.WindowsColorsRefractedLightToolStripMenuItem}, checkedItems())
                                                End Sub))
    End Sub

    <Fact>
    Public Sub EachNavigatorClickOpensANewNavigatorInsideTheMainWindow()
        RunAsAdministrator(OnForm(Of MainFrame)(Sub(f)
                                                    f.cmdNavigator.PerformClick()
                                                    f.cmdNavigator.PerformClick()
                                                    ' Two clicks must give two separate MDI children,
                                                    ' both titled Navigator, rather than one reused
                                                    ' window.
                                                    Assert.Equal({"Navigator", "Navigator"}, f.MdiChildren.OfType(Of TORLANORNavigator)().Select(Function(n) n.Text))
                                                    Assert.True(f.MdiChildren.All(Function(n) n.Visible))
                                                End Sub))
    End Sub

    <Fact>
    Public Sub TheAdministratorGetsTheSecurityEditorInsideTheMainWindow()
        RunAsAdministrator(OnForm(Of MainFrame)(Sub(f)
                                                    f.cmdSecurity.PerformClick()
                                                    ' Single fails unless exactly one SecurityDialog is
                                                    ' an MDI child.
                                                    Assert.Equal("Security Editor", f.MdiChildren.OfType(Of SecurityDialog)().Single().Text)
                                                End Sub))
    End Sub

    <Fact>
    Public Sub AnyOtherUserIsDeniedTheSecurityEditor()
        ' Run is used directly because the login is a different user, and the denial message must
        ' be closed before the main window is; this test closes the main window itself.
        Run(LogIn("SecurityUser", "password"),
            OnForm(Of MainFrame)(Sub(f)
                                     Assert.Equal("No", f.lblAdmin.Text)
                                     f.cmdSecurity.PerformClick()
                                     Assert.Empty(f.MdiChildren)
                                 End Sub),
            CloseMessage("Access Denied"),
            OnForm(Of MainFrame)(Sub(f) f.Close()))
    End Sub

End Class
