/* Stand-in for the two user32 calls that drag GalviLix's borderless windows. There is no window
 * manager call behind them here, so the window does not move; both return 0. */
int ReleaseCapture(void) { return 0; }
int SendMessageA(int hwnd, int msg, int wparam, int lparam) { return 0; }
