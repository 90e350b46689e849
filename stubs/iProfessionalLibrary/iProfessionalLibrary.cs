// Stand-in for the iProfessionalLibrary COM type library off Windows: the object canvas control's
// interface, which the AxiObjectCanvasX wrapper holds, and its outgoing events, which
// AxiObjectCanvasXEventMulticaster implements.
namespace iProfessionalLibrary
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Empty in this stub; the type library's interface carries the canvas control's properties and
    /// methods.
    /// </summary>
    [Guid("3f6b2e19-0c8d-4a75-b1e4-7d2c9a5e8b40")]
    public interface IiObjectCanvasX
    {
    }

    [Guid("b4d1a7e2-5c39-4e80-8f6a-1e9c3d7b2a56")]
    public interface IiObjectCanvasXEvents
    {
        void OnClick();
        void OnDblClick();
        void OnMouseDown(short button, short shift, int x, int y);
        void OnMouseMove(short shift, int x, int y);
        void OnMouseUp(short button, short shift, int x, int y);
        void OnMouseDownDisplay(short button, short shift, double x, double y);
        void OnMouseMoveDisplay(short shift, double x, double y);
        void OnMouseUpDisplay(short button, short shift, double x, double y);
        void OnClickObject(int handle);
        void OnNewOPCData(int index);
        void OnBeforeNewOPCData(int index, ref object data);
        void OnKeyPress(ref short key);
        void OnKeyDown(ref short key, short shift);
        void OnKeyUp(ref short key, short shift);
        void OnDblClickObject(int handle);
        void OnMouseDownObject(int handle, short button, short shift, double x, double y);
        void OnMouseUpObject(int handle, short button, short shift, double x, double y);
        void OnMouseMoveObject(int handle, short shift, double x, double y);
    }
}
