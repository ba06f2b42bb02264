/*
 * Declares delegate types for mouse and key event handlers, each taking the sender and its own
 * event object; warning 1591 (missing XML doc comments) is off for these declarations.
 */
#pragma warning disable 1591

namespace AxEWDRAWLib {
    
    /// <summary>
    /// MouseUp and ViewMouseUp are separate delegate types, so a handler of one cannot be assigned
    /// where the other is expected.
    /// </summary>
    public delegate void _DAdrawEvents_MouseUpEventHandler(object sender, _DAdrawEvents_MouseUpEvent e);
    public delegate void _DAdrawEvents_ViewKeyDownEventHandler(object sender, _DAdrawEvents_ViewKeyDownEvent e);
    public delegate void _DAdrawEvents_ViewKeyUpEventHandler(object sender, _DAdrawEvents_ViewKeyUpEvent e);
    public delegate void _DAdrawEvents_ViewMouseDownEventHandler(object sender, _DAdrawEvents_ViewMouseDownEvent e);
    public delegate void _DAdrawEvents_ViewMouseMoveEventHandler(object sender, _DAdrawEvents_ViewMouseMoveEvent e);
    public delegate void _DAdrawEvents_ViewMouseUpEventHandler(object sender, _DAdrawEvents_ViewMouseUpEvent e);
}

#pragma warning restore 1591
