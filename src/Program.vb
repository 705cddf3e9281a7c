''' <summary>
''' Makes a top-level window always-on-top, or clears that, from the command line. Main takes the
''' window class from the first argument and finds the first matching top-level window. It then
''' calls SetWindowPos to change only the window's z-order state. The exit code is 2 when no
''' arguments are given and 1 when no window matches.
''' </summary>
Module Program
    ''' <summary>
    ''' lpszWindow is declared Integer so that passing 0 sends a null title, and the window is
    ''' matched by class alone.
    ''' </summary>
    Public Declare Function FindWinexClass Lib "user32" Alias "FindWindowExA" (ByVal hWndParent As Integer, ByVal hWndChildAfter As Integer, ByVal lpszClass As String, ByVal lpszWindow As Integer) As Integer

    Public Declare Function SetWindowPos Lib "user32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Public Const SW_HIDE As Short = 0
    Public Const SW_SHOW As Short = 5
    Public Const SWP_NOACTIVATE = &H10
    Public Const SWP_HIDEWINDOW = &H80


    Public Const SW_SHOWNORMAL As Short = 1

    ''' <summary>
    ''' hWndInsertAfter values for SetWindowPos, not real handles; -1 keeps a window above
    ''' non-topmost ones, -2 removes that.
    ''' </summary>
    Public Const HWND_NOTOPMOST As Short = -2
    Public Const HWND_TOPMOST As Short = -1
    ''' <summary>
    ''' Or both into wFlags to change only z-order, ignoring X, Y, cx and cy.
    ''' </summary>
    Public Const SWP_NOMOVE = &H2
    Public Const SWP_NOSIZE = &H1

    Public Const WM_MOVE = &H3
    Public Const WM_SIZE = &H5
    Public Const WM_SIZING = &H214
    Public Const WM_MOVING = &H216


    <STAThread>
    Sub Main(ByVal args As String())
        If args.Length = 0 Then
            Console.Error.WriteLine("Usage: Pho <window class> [off]")
            ' Exiting here means args(0) below is only read when an argument exists.
            Environment.Exit(2)
        End If
        Dim hWnd = FindWinexClass(0, 0, args(0), 0)
        If hWnd = 0 Then
            Console.Error.WriteLine("No window of class " & args(0))
            Environment.Exit(1)
        End If
        ' Only a second argument equal to "off" clears topmost, and any other second argument sets
        ' it. The return value is ignored, so a failure gives no message and exit code 0.
        SetWindowPos(hWnd, If(args.Length > 1 AndAlso args(1) = "off", HWND_NOTOPMOST, HWND_TOPMOST), 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
    End Sub

End Module
