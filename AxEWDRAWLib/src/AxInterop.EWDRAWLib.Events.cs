#pragma warning disable 1591

namespace AxEWDRAWLib {
    
    /// <summary>
    /// One args type per event of the control: a public field per event parameter, filled by the
    /// constructor in the order the control passes them.
    /// </summary>
    public class _DAdrawEvents_MouseUpEvent {
        public short button;
        public short shift;
        public int x;
        public int y;
        public _DAdrawEvents_MouseUpEvent(short button, short shift, int x, int y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    public class _DAdrawEvents_ViewKeyDownEvent {
        public int keyCode;
        public _DAdrawEvents_ViewKeyDownEvent(int keyCode) {
            this.keyCode = keyCode;
        }
    }
    
    public class _DAdrawEvents_ViewKeyUpEvent {
        public int keyCode;
        public _DAdrawEvents_ViewKeyUpEvent(int keyCode) {
            this.keyCode = keyCode;
        }
    }
    
    /// <summary>
    /// The View mouse events carry the drawing's coordinates under the mouse, not pixels.
    /// </summary>
    public class _DAdrawEvents_ViewMouseDownEvent {
        public int button;
        public int shift;
        public double x;
        public double y;
        public _DAdrawEvents_ViewMouseDownEvent(int button, int shift, double x, double y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    public class _DAdrawEvents_ViewMouseMoveEvent {
        public int button;
        public int shift;
        public double x;
        public double y;
        public _DAdrawEvents_ViewMouseMoveEvent(int button, int shift, double x, double y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    public class _DAdrawEvents_ViewMouseUpEvent {
        public int button;
        public int shift;
        public double x;
        public double y;
        public _DAdrawEvents_ViewMouseUpEvent(int button, int shift, double x, double y) {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }
    
    /// <summary>
    /// The event sink joined to the control: each call of the control becomes the matching event of
    /// the wrapper, raised with the wrapper as sender.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxEWdrawEventMulticaster : EWDRAWLib._DAdrawEvents {
        
        private AxEWdraw parent;
        
        public AxEWdrawEventMulticaster(AxEWdraw parent) {
            this.parent = parent;
        }
        
        public virtual void MouseUp(short button, short shift, int x, int y) {
            _DAdrawEvents_MouseUpEvent mouseupEvent = new _DAdrawEvents_MouseUpEvent(button, shift, x, y);
            this.parent.RaiseOnMouseUpEvent(this.parent, mouseupEvent);
        }
        
        public virtual void ViewKeyDown(int keyCode) {
            _DAdrawEvents_ViewKeyDownEvent viewkeydownEvent = new _DAdrawEvents_ViewKeyDownEvent(keyCode);
            this.parent.RaiseOnViewKeyDown(this.parent, viewkeydownEvent);
        }
        
        public virtual void ViewKeyUp(int keyCode) {
            _DAdrawEvents_ViewKeyUpEvent viewkeyupEvent = new _DAdrawEvents_ViewKeyUpEvent(keyCode);
            this.parent.RaiseOnViewKeyUp(this.parent, viewkeyupEvent);
        }
        
        public virtual void ViewMouseDown(int button, int shift, double x, double y) {
            _DAdrawEvents_ViewMouseDownEvent viewmousedownEvent = new _DAdrawEvents_ViewMouseDownEvent(button, shift, x, y);
            this.parent.RaiseOnViewMouseDown(this.parent, viewmousedownEvent);
        }
        
        public virtual void ViewMouseMove(int button, int shift, double x, double y) {
            _DAdrawEvents_ViewMouseMoveEvent viewmousemoveEvent = new _DAdrawEvents_ViewMouseMoveEvent(button, shift, x, y);
            this.parent.RaiseOnViewMouseMove(this.parent, viewmousemoveEvent);
        }
        
        public virtual void ViewMouseUp(int button, int shift, double x, double y) {
            _DAdrawEvents_ViewMouseUpEvent viewmouseupEvent = new _DAdrawEvents_ViewMouseUpEvent(button, shift, x, y);
            this.parent.RaiseOnViewMouseUp(this.parent, viewmouseupEvent);
        }
    }
}

#pragma warning restore 1591
