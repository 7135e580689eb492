/* Stand-in for Windows' user32 under Mono: only LockWindowUpdate, which frmMain.AddToLog calls.
   It locks nothing and answers success (nonzero). Built as libuser32.so beside WordHelper.exe. */
int LockWindowUpdate(int hWnd)
{
    (void)hWnd;
    return 1;
}
