/* Stands in for the Windows User32 function that the program Declares and calls: SendMessageA,
   which the screens send to a combo box to drop its list open. The controls are Mono's own
   windows, which take no Windows messages, so the message goes unhandled and answers 0. */
int SendMessageA(int hwnd, int msg, int wparam, int lparam)
{
    return 0;
}
