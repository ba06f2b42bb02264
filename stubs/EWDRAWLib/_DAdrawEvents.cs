// Stand-in for the EWDRAW CAD ActiveX control's type library (EWDRAWLib), which can't be had here.
// _DAdrawEvents is the control's event (source) interface: a host hands EWdrawClass.Advise an object
// that implements it, and the control calls it back. The three enums are the type library's names
// that frmDrwDrawing imports; no program uses a member of them.
namespace EWDRAWLib
{
    public interface _DAdrawEvents
    {
        /// <summary>A mouse button went up over the control; x and y are in pixels of the control.</summary>
        void MouseUp(short button, short shift, int x, int y);
        void ViewKeyDown(int keyCode);
        void ViewKeyUp(int keyCode);
        /// <summary>The View mouse events give the drawing's coordinates under the mouse.</summary>
        void ViewMouseDown(int button, int shift, double x, double y);
        void ViewMouseMove(int button, int shift, double x, double y);
        void ViewMouseUp(int button, int shift, double x, double y);
    }

    public enum EWVariantEnum
    {
        ewvEmpty = 0,
        ewvInteger = 1,
        ewvDouble = 2,
        ewvString = 3,
    }

    public enum GEO_QUERY_TYPE
    {
        GEO_QUERY_POINT = 0,
        GEO_QUERY_DISTANCE = 1,
        GEO_QUERY_AREA = 2,
    }

    public enum RLVariantGeoQuery
    {
        rlvgqNone = 0,
        rlvgqPoint = 1,
        rlvgqDistance = 2,
    }
}
