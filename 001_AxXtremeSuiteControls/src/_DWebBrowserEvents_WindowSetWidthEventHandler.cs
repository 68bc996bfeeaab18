/*
 * Handler signature: receives the raising object and a _DWebBrowserEvents_WindowSetWidthEvent
 * argument, returning nothing.
 */
namespace AxXtremeSuiteControls
{
    public delegate void _DWebBrowserEvents_WindowSetWidthEventHandler(object sender, _DWebBrowserEvents_WindowSetWidthEvent e);
}
