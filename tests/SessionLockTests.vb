Imports MicroFour.StrataFrame.Security.BusinessObjects
Imports MicroFour.StrataFrame.UI.Windows.Forms

Public Class SessionLockTests

    ' A lock form is up: no exit, and neither Escape nor the lock key leaves it or locks again.
    Private Shared Function LockShown() As Func(Of Boolean)
        ' The step passes only once a login form is visible; its disabled exit button is asserted,
        ' then xdotool presses Escape and F11 for real, so a later step can check that neither key
        ' closed the form or opened another.
        Return OnForm(Of TORLANORLogin)(Sub(f)
                                            Assert.False(f.cmdExit.Enabled)
                                            UserInput("key Escape key F11")
                                        End Sub)
    End Function

    <Fact>
    Public Sub LogoutLocksUntilAnotherAccountUnlocksAndThePanelShowsIt()
        RunAsAdministrator(OnForm(Of MainFrame)(Sub(f)
                                                    f.BlueSkiesToolStripMenuItem.PerformClick()
                                                    ' LinkLabel has no PerformClick, so the protected
                                                    ' OnLinkClicked is invoked by reflection with the
                                                    ' first link, which raises LinkClicked as a click
                                                    ' would. BlueSkies is set first so the test can
                                                    ' check that unlocking keeps it.
                                                    GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.lnkLogout, {New LinkLabelLinkClickedEventArgs(f.lnkLogout.Links(0))})
                                                End Sub),
                           LockShown(),
                           Function() Application.OpenForms.OfType(Of TORLANORLogin)().Count() = 1,
                           LogIn("SecurityUser", "password"),
                           OnForm(Of MainFrame)(Sub(f)
                                                    ' After another account unlocks the session, the
                                                    ' panel must show that user as a non-administrator,
                                                    ' and the theme chosen before the lock must still be
                                                    ' in effect.
                                                    Assert.Equal("SecurityUser", f.lblUser.Text)
                                                    Assert.Equal("No", f.lblAdmin.Text)
                                                    Assert.Equal(ApplicationThemeName.BlueSkies, ApplicationTheme.Theme)
                                                End Sub))
    End Sub

    <Fact>
    Public Sub TheLockKeyAndTheIdleTimeLockTheSession()
        ' F11 locks the session first. After unlocking, IdleMinutesBeforeLock is set to 1/60 of a
        ' minute, one second, so the second LockShown step sees the idle lock well within the
        ' script's deadline.
        RunAsAdministrator(OnForm(Of MainFrame)(Sub(f) UserInput("key F11")),
                           LockShown(),
                           LogIn("Administrator", "password"),
                           OnForm(Of MainFrame)(Sub(f) SFSPreferencesBO.IdleMinutesBeforeLock = 1 / 60),
                           LockShown(),
                           LogIn("Administrator", "password"))
    End Sub

End Class
