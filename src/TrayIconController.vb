''' <summary>
''' Hides the main form to a notification-area icon and brings it back. The icon is built once in
''' the constructor with the form's text and icon, and a context menu whose single item restores the
''' form. MinimizeToTray shows the icon, minimizes the form and drops it from the taskbar, and
''' RestoreFromTray reverses all three. The icon is created in the given container, so it is
''' disposed with that container.
''' </summary>
Public NotInheritable Class TrayIconController

    Private m_notifyIcon As NotifyIcon
    Private m_form As MainForm

    Public Sub New(ByRef form As MainForm, ByRef container As ComponentModel.Container)
        m_form = form
        m_notifyIcon = New NotifyIcon(container)
        SetupNotifyIcon()
    End Sub

    Private Sub SetupNotifyIcon()
        Dim menu As New ContextMenu()
        Dim restoreItem As New MenuItem()
        restoreItem.Index = 0
        restoreItem.Text = StringResolver.GetString(-1407420255)
        AddHandler restoreItem.Click, AddressOf OnRestoreClick
        menu.MenuItems.Add(restoreItem)
        With m_notifyIcon
            ' Text and icon are copied once, so later changes on the form do not reach the tray
            ' icon.
            .Text = m_form.Text
            .Icon = m_form.Icon
            .ContextMenu = menu
        End With
    End Sub

    Private Sub OnRestoreClick()
        RestoreFromTray()
    End Sub

    Public Sub MinimizeToTray()
        m_notifyIcon.Visible = True
        With m_form
            .WindowState = FormWindowState.Minimized
            .ShowInTaskbar = False
        End With
    End Sub

    Public Sub RestoreFromTray()
        m_notifyIcon.Visible = False
        With m_form
            .WindowState = FormWindowState.Normal
            .ShowInTaskbar = True
        End With
    End Sub
End Class
