Module modLockWindowUpdate


    Private Declare Function LockWindowUpdate Lib "user32" (ByVal hWndLock As Integer) As Integer
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer

    ''' <summary>
    ''' LockUpdate will freeze the screen by locking all windows
    ''' So nothing will be updated.
    ''' </summary>
    Public Sub LockUpdate(ByVal LockIt As Boolean)
        If LockIt Then
            ' Locking the desktop window stops drawing for every window. Passing 0 releases the
            ' lock, and only one window can be locked at a time.
            LockWindowUpdate(GetDesktopWindow)
        Else
            LockWindowUpdate(0&)
        End If
    End Sub
    ''' <summary>
    ''' Locks only the window with the given handle.
    ''' </summary>
    Public Sub LockUpdate(ByVal LockIt As Boolean, ByVal hWnd As Integer)
        If LockIt Then
            LockWindowUpdate(hWnd)
        Else
            LockWindowUpdate(0&)
        End If
    End Sub

End Module
