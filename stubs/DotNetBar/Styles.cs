// Stand-in for DevComponents DotNetBar: the look-and-feel enums and style objects that the
// project's designers set. They only hold their values; the controls draw in the plain
// Windows Forms way.
using System;
using System.ComponentModel;
using System.Drawing;

namespace DevComponents.DotNetBar
{
    public enum eDotNetBarStyle { OfficeXP, Office2003, VS2005, Office2007, Office2010, Windows7, VS2010, Metro, StyleManagerControlled }
    public enum eStyle { Office2007Blue, Office2007Silver, Office2007Black, Office2007VistaGlass, Office2010Silver, Office2010Blue, Office2010Black, Windows7Blue, VisualStudio2010Blue, Metro }
    public enum eCornerType { Inherit, Square, Rounded, Diagonal }
    public enum eStyleBorderType { None, Solid, Dash, Dot, DashDot, DashDotDot, Double, Etched }
    public enum eStyleTextAlignment { Near, Center, Far }
    public enum eButtonColor { Flat, Office2007WithBackground, BlueWithBackground, OrangeWithBackground, MagentaWithBackground, Blue, Orange, Magenta, BlueOrb }
    public enum eButtonStyle { Default, TextOnlyAlways, ImageAndText }
    public enum eButtonTextAlignment { Left, Center, Right }
    public enum eImagePosition { Left, Right, Top, Bottom }
    public enum eBorderType { None, SingleLine, DoubleLine, RaisedInner, Sunken, Etched, Bump, Raised }
    public enum eBarType { Toolbar, Menu, StatusBar, DockWindow }
    public enum eGrabHandleStyle { None, Caption, Office2003 }
    public enum eCheckBoxStyle { CheckBox, RadioButton }
    public enum eCollapseDirection { LeftToRight, RightToLeft, TopToBottom, BottomToTop }
    public enum eDockSide { None, Left, Right, Top, Bottom, Document }
    public enum eHotTrackingStyle { Default, Image, None }
    public enum eItemAlignment { Near, Far }
    public enum eMenuVisibility { VisibleAlways, VisibleIfRecentlyUsed }
    public enum eOrientation { Horizontal, Vertical }
    public enum ePopupAnimation { ManagerControlled, None, SystemDefault, Fade, Slide, Unfold, Random }
    public enum eScrollBarAppearance { Default, ApplicationScroll }
    public enum eShortcut { None, AltDown, AltDownArrow, F4 }
    public enum eSplitterStyle { Office2003, Mozilla, Office2007, Default }
    public enum eTabLayoutType { FitContainer, FixedWithNavigationBox, MultiLine, MultiLineWithNavigationBox, SingleLineFit }
    public enum eTabStripStyle { Flat, Office2003, OneNote, VS2005, VS2005Document, VS2005Dock, VS2005FileTab, SimulatedTheme, Office2007Document, Office2007Dock, Office2010Dockspace, Office2010BackstageBlue, Office2010BackstageBlack }
    public enum eTitleImagePosition { Left, Center, Right }
    public enum eTooltipColor { Default, Blue, Yellow, Lemon, Green, Gray, Magenta, Office2003, System }
    public enum eVerticalItemsAlignment { Top, Middle, Bottom }
    public enum eWizardStyle { Default, Office2007 }
    public enum eWizardTitleImageAlignment { Left, Right }
    public enum eButtonDisplayPosition { Left, Right }
    public enum eButtonDisplay { Default, Always, OnFocus }

    [Flags]
    public enum eBorderSide { None = 0, Left = 1, Right = 2, Top = 4, Bottom = 8, All = 15 }

    public enum eColorSchemePart
    {
        None, BarBackground, BarBackground2, BarDockedBorder, ItemBackground, ItemBackground2, ItemBackgroundGradient,
        ItemBorder, ItemCheckedBackground, ItemCheckedBackground2, ItemPressedBackground, ItemPressedBackground2,
        ItemPressedBorder, ItemPressedText, ItemText, MenuBackground, PanelBackground, PanelBackground2, PanelBorder, PanelText
    }

    /// <summary>A colour given either directly or as a part of the colour scheme.</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class ColorEx
    {
        public Color Color { get; set; } = Color.Empty;
        public eColorSchemePart ColorSchemePart { get; set; }
    }

    /// <summary>The style of a DotNetBar element (backgrounds, borders, text placement).</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class ElementStyle : Component
    {
        public string Name { get; set; } = "";
        public string Class { get; set; } = "";
        public Color BackColor { get; set; } = Color.Empty;
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public int BackColorGradientAngle { get; set; }
        public Image BackgroundImage { get; set; }
        public eStyleBorderType BorderTop { get; set; }
        public eStyleBorderType BorderBottom { get; set; }
        public eStyleBorderType BorderLeft { get; set; }
        public eStyleBorderType BorderRight { get; set; }
        public int BorderTopWidth { get; set; }
        public int BorderBottomWidth { get; set; }
        public int BorderLeftWidth { get; set; }
        public int BorderRightWidth { get; set; }
        public Color BorderColor { get; set; } = Color.Empty;
        public Color BorderBottomColor { get; set; } = Color.Empty;
        public eColorSchemePart BorderColorSchemePart { get; set; }
        public eColorSchemePart BorderTopColorSchemePart { get; set; }
        public eColorSchemePart BorderBottomColorSchemePart { get; set; }
        public eCornerType CornerType { get; set; }
        public int CornerDiameter { get; set; }
        public eStyleTextAlignment TextAlignment { get; set; }
        public eStyleTextAlignment TextLineAlignment { get; set; }
        public eColorSchemePart TextColorSchemePart { get; set; }
        public Color TextColor { get; set; } = Color.Empty;
        public int Padding { get; set; }
        public int PaddingTop { get; set; }
    }

    /// <summary>The style of panels and tab panels (two-colour backgrounds, borders).</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class ItemStyle
    {
        public StringAlignment Alignment { get; set; }
        public ColorEx BackColor1 { get; } = new ColorEx();
        public ColorEx BackColor2 { get; } = new ColorEx();
        public ColorEx BorderColor { get; } = new ColorEx();
        public ColorEx ForeColor { get; } = new ColorEx();
        public eBorderType Border { get; set; }
        public eBorderSide BorderSide { get; set; } = eBorderSide.All;
        public int CornerDiameter { get; set; }
        public int GradientAngle { get; set; }
        public Font Font { get; set; }
    }

    /// <summary>Settings of a small button shown inside an input control.</summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class InputButtonSettings
    {
        public int DisplayPosition { get; set; }
        public Image Image { get; set; }
        public string Text { get; set; } = "";
        public bool Visible { get; set; }
        public eShortcut Shortcut { get; set; }
    }
}
