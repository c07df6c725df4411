Imports System.Reflection

<Collection("UI")>
Public Class KeypadAndUpdateTests

    ''' <summary>
    ''' A tap on a keypad key, after the button's 100 ms grouping window.
    ''' </summary>
    Private Shared Sub Press(ByVal pad As Keypad, ByVal strKey As String)
        UiHelper.Pump(120)
        Dim btn As KeypadButton = pad.Controls.OfType(Of KeypadButton)().Single(Function(b) b.TextLarge = strKey)
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(btn, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
    End Sub

    <Fact>
    Public Sub KeypadTypesLettersByRepeatedPressesAndDigitsIntoNumericInputs()
        TestEnvironment.NewFolder()
        Dim lstEvents As New List(Of String)
        Dim strText As String = Nothing
        Dim strDigits As String = Nothing
        UiHelper.OnForm(Of frmKeyPad)(Sub(f)
                                            AddHandler f.ucKeypad.Accept, Sub() lstEvents.Add("Accept")
                                            AddHandler f.ucKeypad.Cancel, Sub() lstEvents.Add("Cancel")
                                            ' "cab": 2 three times, 2 once after the pause, 2 twice.
                                            For Each strKey In {"2", "2", "2"}
                                                Press(f.ucKeypad, strKey)
                                            Next
                                            UiHelper.Pump(1000)
                                            Press(f.ucKeypad, "2")
                                            Press(f.ucKeypad, "3")
                                            Press(f.ucKeypad, "Del")
                                            Press(f.ucKeypad, "2")
                                            Press(f.ucKeypad, "2")
                                            Press(f.ucKeypad, "OK")
                                            strText = f.ucKeypadTextbox.Text

                                            Dim txtNumber As New KeypadTextbox With {.Numeric = True, .MaxLength = 3}
                                            f.Controls.Add(txtNumber)
                                            f.ucKeypad.RegisterTextbox(txtNumber)
                                            UiHelper.Tap(txtNumber)
                                            For Each strKey In {"4", "4", "0", "Del", "7", "9"}
                                                Press(f.ucKeypad, strKey)
                                            Next
                                            strDigits = txtNumber.Text
                                            Assert.True(txtNumber.Active)
                                            Assert.False(f.ucKeypadTextbox.Active)
                                            Press(f.ucKeypad, "Cancel")
                                            f.Close()
                                        End Sub)
        Using f As New frmKeyPad
            f.ShowDialog()
        End Using
        Assert.Equal("cab", strText)
        ' The 9 would pass MaxLength 3.
        Assert.Equal("447", strDigits)
        Assert.Equal({"Accept", "Cancel"}, lstEvents.ToArray())
    End Sub

    <Fact>
    Public Sub UpdateCheckOffersANewerFileAndClosesItselfOtherwise()
        TestEnvironment.NewFolder()
        Using server As New UpdateServer(New Date(2030, 1, 1))
            g_AppSettings.SoftwareUpdateURL = server.Url
            g_AppSettings.SoftwareUpdateDate = New Date(2020, 1, 1)
            ' Shown without a modal loop, so that no wait here runs inside one of the screen's own
            ' Invoke calls, which pump messages.
            Using f As New frmUpdateApp(True)
                f.Show()
                Assert.True(UiHelper.WaitFor(Function() f.btnUpdate.Visible, 15000))
                ' A button made on another thread never gets its clicks, and pressing it hangs.
                Assert.False(f.btnUpdate.InvokeRequired)
                ' The download is refused, so the update never reaches the CAB launch.
                server.StatusCode = 500
                f.btnUpdate.PerformClick()
                UiHelper.WaitFor(Function() UiHelper.Messages.Count > 0, 15000)
            End Using
            Assert.Equal(2, server.Requests)
            Assert.Equal({"The remote server returned an error: (500) Internal Server Error."}, UiHelper.Messages.ToArray())

            ' A file sent in chunks has no length and is downloaded all the same; launching it
            ' needs the Windows CE shell, which is not here, and that error is shown.
            Dim strDownload As String = Path.Combine(Path.GetDirectoryName(GetType(frmUpdateApp).Assembly.Location), "ValtatiaAppUpdate.cab")
            File.Delete(strDownload)
            server.StatusCode = 200
            server.Chunked = True
            Using f As New frmUpdateApp(True)
                f.Show()
                Assert.True(UiHelper.WaitFor(Function() f.btnUpdate.Visible, 15000))
                f.btnUpdate.PerformClick()
                UiHelper.WaitFor(Function() UiHelper.Messages.Count > 1, 15000)
            End Using
            Assert.Equal("CAB", File.ReadAllText(strDownload))
            Assert.Contains("coredll", UiHelper.Messages.Last())
            server.Chunked = False

            server.StatusCode = 200
            server.LastModified = New Date(2010, 1, 1)
            Using f As New frmUpdateApp(True)
                f.ShowDialog()
                Assert.False(f.btnUpdate.Visible)
            End Using
        End Using
        Assert.Equal(2, UiHelper.Messages.Count)
    End Sub

End Class
