''' <summary>
''' Lists the Windows services with their status in ListView1 and lets the user start or stop the
''' selected ones from a context menu. getserv fills the list when the form loads and on Refresh.
''' The context menu's Opening handler sets the one menu item's caption from the selected rows'
''' status column, and the click handler reads that caption to decide whether to start or stop.
''' Services are matched by display name against a fresh GetServices snapshot, and each controller
''' is disposed after use. The window can be dragged by FormMenu.
''' </summary>
Public Class Smanager
    Dim drag As Boolean
    Dim mousex, mousey As Integer


    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's corner so the form does not jump when
        ' dragging starts; e.g. cursor X 500 with Left 420 gives mousex 80, and moving the cursor
        ' to 600 sets Left to 520.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top


    End Sub
    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            ' Uses the screen cursor position so the stored offset stays valid while FormMenu
            ' moves with the form.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Sub getserv()

        ListView1.Items.Clear()
        ' Any failure skips only the failing statement, so a row can be added without a status
        ' sub-item.
        On Error Resume Next
        Dim services() As ServiceProcess.ServiceController
        Dim lsi As ListViewItem
        Dim cc As Integer
        services = ServiceProcess.ServiceController.GetServices

        For cc = 0 To services.Length - 1


            ' Only the display name and status text are kept; the name is the key later used to
            ' find the service again.
            lsi = ListView1.Items.Add(services(cc).DisplayName)

            lsi.SubItems.Add(services(cc).Status.ToString)
            services(cc).Dispose()

        Next

    End Sub
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Me.Close()


    End Sub

    Private Sub Smanager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getserv()

    End Sub

   
    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        getserv()
    End Sub

    Private Sub StopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click

        If ListView1.SelectedItems.Count > 0 Then
            ' One caption decides the action for every selected row.
            If StopToolStripMenuItem.Text = "Start" Then

                Dim x As ListViewItem
                Dim services() As ServiceProcess.ServiceController
                Dim cc As Integer

                For Each x In ListView1.SelectedItems

                    On Error Resume Next
                    ' The service list is fetched again for each selected row, so a row whose
                    ' service no longer exists simply matches nothing.
                    services = ServiceProcess.ServiceController.GetServices

                    For cc = 0 To services.Length - 1

                        If x.Text = services(cc).DisplayName Then
                            ' Services in any state other than Stopped, such as paused or pending,
                            ' are skipped without a message.
                            If services(cc).Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                                ' Start is not awaited and the list is not reloaded, so the status
                                ' column is stale until Refresh. A failure to start is shown.
                                Err.Clear()
                                services(cc).Start()
                                If Err.Number <> 0 Then MsgBox(Err.Description)

                            End If
                        End If
                        services(cc).Dispose()

                    Next

                Next


            Else

                Dim x As ListViewItem
                Dim services() As ServiceProcess.ServiceController
                Dim cc As Integer

                For Each x In ListView1.SelectedItems

               
                    On Error Resume Next
                    services = ServiceProcess.ServiceController.GetServices

                    For cc = 0 To services.Length - 1

                        If x.Text = services(cc).DisplayName Then
                            ' Services that report CanStop as False are skipped without a message.
                            If services(cc).CanStop Then
                                Err.Clear()
                                services(cc).Stop()
                                If Err.Number <> 0 Then MsgBox(Err.Description)

                            End If
                        End If
                        services(cc).Dispose()

                    Next

                    Next

            End If
        End If

    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        If ListView1.SelectedItems.Count > 0 Then
            Dim x As ListViewItem
            ' Each selected row overwrites the caption in turn, so the last one decides; e.g.
            ' selecting a stopped service and then a running one gives "Stop".
            For Each x In ListView1.SelectedItems

           
                ' "Stopped" is the enum name that getserv wrote with ToString.
                If x.SubItems(1).Text = "Stopped" Then
                    StopToolStripMenuItem.Text = "Start"

                Else

                    StopToolStripMenuItem.Text = "Stop"

                End If


            Next

        End If
    End Sub

End Class
