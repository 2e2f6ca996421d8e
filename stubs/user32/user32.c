/* Stand-in for user32's PostMessage, which the storage window calls on each right-click in its
   tree to clear a drop highlight. Mono's tree view has none to clear, so the message is taken
   and nothing more is done. */
int PostMessageA(void *hWnd, unsigned int msg, int wParam, int lParam)
{
    return 1;
}
