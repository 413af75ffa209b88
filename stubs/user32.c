/* Stand-in for the two user32 entry points tiny.vb declares to drag and resize its borderless
   window. There is no Windows window manager here, so both do nothing. Built by stubs/start into
   libuser32.so, which mono finds through LD_LIBRARY_PATH. */
void ReleaseCapture(void) {}
void SendMessageA(int hWnd, int wMsg, int wParam, int lParam) {}
