// Stand-in for the isDigitalLibrary COM type library (the switch-slider control's interfaces and
// enumerations) off Windows: only the members that the AxiSwitchSliderX wrapper calls.
namespace isDigitalLibrary
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// An interface imported from a COM type library is marked ComImport and carries an
    /// InterfaceType attribute. This stub carries only the Guid, so here it is an ordinary .NET
    /// interface that a managed control can implement, and its type's GUID is still the value in
    /// the attribute.
    /// </summary>
    [Guid("5d2b7a41-8e0c-4f6e-9a57-3c1e0b6d9f21")]
    public interface IiSwitchSliderX
    {
        int EndsMargin { get; set; }
        uint PointerIndicatorActiveColor { get; set; }
        uint PointerIndicatorInactiveColor { get; set; }
        TxiOrientation Orientation { get; set; }
        TxiOrientationSide OrientationLabels { get; set; }
        int PointerHeight { get; set; }
        TxiSliderPointerStyle PointerStyle { get; set; }
        int PointerWidth { get; set; }
        uint TrackColor { get; set; }
        TxiSliderTrackStyle TrackStyle { get; set; }
        uint BackGroundColor { get; set; }
        int PositionLabelCount { get; }
        int Position { get; set; }
        string PositionLabels { get; set; }
        int PositionLabelMargin { get; set; }
        stdole.IFontDisp PositionLabelInactiveFont { get; set; }
        stdole.IFontDisp PositionLabelActiveFont { get; set; }
        int PositionIndicatorSize { get; set; }
        int PositionIndicatorMargin { get; set; }
        uint PositionIndicatorColor { get; set; }
        bool ShowPositionIndicators { get; set; }
        bool ShowPositionLabels { get; set; }
        TxiBevelStyle PositionIndicatorBevelStyle { get; set; }
        bool ShowFocusRect { get; set; }
        int KeyArrowStepSize { get; set; }
        int KeyPageStepSize { get; set; }
        TxiBevelStyle BorderStyle { get; set; }
        bool Visible { get; set; }
        bool Enabled { get; set; }
        uint PositionLabelActiveFontColor { get; set; }
        uint PositionLabelInactiveFontColor { get; set; }
        stdole.IPictureDisp BackGroundPicture { get; set; }
        TxiSwitchSliderIndicatorStyle PositionIndicatorStyle { get; set; }
        bool Transparent { get; set; }
        int UpdateFrameRate { get; set; }
        int ComponentHandle { get; }
        bool OptionSaveAllProperties { get; set; }
        bool AutoFrameRate { get; set; }
        int Width { get; set; }
        int Height { get; set; }
        bool AutoCenter { get; set; }
        int OffsetX { get; set; }
        int OffsetY { get; set; }
        uint PointerColor { get; set; }
        uint PointerHighLightColor { get; set; }
        stdole.IPictureDisp PointerBitmap { get; set; }
        bool ShowDisabledState { get; set; }
        bool PointerFillEnabled { get; set; }
        uint PointerFillColor { get; set; }

        void OPCItemActivate(int index);
        void OPCItemDeactivate(int index);
        string GetOPCItemComputerName(int index);
        string GetOPCItemServerName(int index);
        string GetOPCItemItemName(int index);
        string GetOPCItemPropertyName(int index);
        bool GetOPCItemAutoConnect(int index);
        int GetOPCItemUpdateRate(int index);
        void SetOPCItemComputerName(int index, string value);
        void SetOPCItemServerName(int index, string value);
        void SetOPCItemItemName(int index, string value);
        void SetOPCItemPropertyName(int index, string value);
        void SetOPCItemAutoConnect(int index, bool value);
        void SetOPCItemUpdateRate(int index, int value);
        void OPCItemLoaded(int index);
        int GetObjectPointer();
        object GetBytesJPEG(int compression, bool progressive);
        void SavePropertiesToFile(string fileName);
        void LoadPropertiesFromFile(string fileName);
        void iPaintToDC(int x, int y, bool transparent, int dC);
        void OPCItemUpdateResume(int index);
        void OPCItemUpdateSuspend(int index);
        object GetOPCItemData(int index);
        short GetOPCItemQuality(int index);
        double GetOPCItemTimeStamp(int index);
        void SetOPCItemData(int index, object value);
        bool GetOPCItemActive(int index);
        string GetOPCItemGroupName(int index);
        void SetOPCItemGroupName(int index, string value);
        void OPCDeleteItem(int index);
        void OPCItemActivateSuspend(int index);
        object GetBytesPNG(int compression);
        void SaveImageToPNG(string fileName, int compression);
        object GetOPCItemDataNow(int index, ref short quality);
        bool GetOPCItemUpdateSuspended(int index);
        double GetOPCItemScalar(int index);
        double GetOPCItemOffset(int index);
        void SetOPCItemScalar(int index, double value);
        void SetOPCItemOffset(int index, double value);
        void AboutBox();
        string GetPositionLabel(int index);
        void ShowPropertyEditor();
        void SetPositionNoEvent(int value);
        void RepaintAll();
        void BeginUpdate();
        void EndUpdate();
        void Lock();
        void Unlock();
        void SaveImageToBitmap(string fileName);
        void SaveImageToMetaFile(string fileName);
        void SaveImageToJPEG(string fileName, int compression, bool progressive);
        int OPCAddItem();
        int OPCItemCount();
        void OPCRemoveAllItems();
    }

    /// <summary>The control's outgoing events; AxiSwitchSliderXEventMulticaster implements it.</summary>
    [Guid("9a0f3c62-71d4-4b8e-b5e2-6f4d2a8c1e07")]
    public interface IiSwitchSliderXEvents
    {
        void OnPositionChange();
        void OnClick();
        void OnDblClick();
        void OnKeyPress(ref short key);
        void OnMouseDown(short button, short shift, int x, int y);
        void OnMouseMove(short shift, int x, int y);
        void OnMouseUp(short button, short shift, int x, int y);
        void OnKeyDown(ref short key, short shift);
        void OnKeyUp(ref short key, short shift);
        void OnPositionChangeUser();
        void OnNewOPCData(int index);
        void OnBeforeNewOPCData(int index, ref object data);
        void OnPositionChangeFinished();
    }

    public enum TxiOrientation
    {
        ioVertical,
        ioHorizontal
    }

    public enum TxiOrientationSide
    {
        iosBottomRight,
        iosTopLeft
    }

    public enum TxiSliderPointerStyle
    {
        ispsBar,
        ispsBitmap
    }

    public enum TxiSliderTrackStyle
    {
        istsBox,
        istsLine
    }

    public enum TxiBevelStyle
    {
        ibsNone,
        ibsRaised,
        ibsLowered
    }

    public enum TxiSwitchSliderIndicatorStyle
    {
        issisDot,
        issisBar
    }
}
